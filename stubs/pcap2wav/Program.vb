' Stand-in for pcap2wav.exe, the converter the recorder starts for each recording (Konvert);
' not the original tool.
' pcap2wav.exe "<name>.pcap" reads a libpcap capture (Ethernet, Linux cooked v1/v2 or raw IP;
' IPv4/IPv6; UDP), takes the RTP streams with G.711 payloads (PCMU 0, PCMA 8), puts each
' stream's packets in sequence order and writes "<name>.wav" beside it: 8 kHz, 16-bit PCM,
' one stream a channel (two streams stereo, one mono; with more, the two with most packets).
' Exit code 0 when the WAV is written, 1 when the file can't be read or is no pcap.
Module Program

    Class RtpStream
        Public Ssrc As UInteger
        Public FirstTime As Double
        Public LastExt As Long = -1
        Public Seqs As New List(Of Long)
        Public Audio As New List(Of Short())
    End Class

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: pcap2wav <file.pcap>")
            Return 2
        End If
        Dim pcapPath As String = args(0).Replace("\"c, "/"c)
        Dim streams As List(Of RtpStream)
        Try
            streams = ReadStreams(File.ReadAllBytes(pcapPath))
        Catch ex As Exception
            Console.Error.WriteLine("pcap2wav: " & pcapPath & ": " & ex.Message)
            Return 1
        End Try

        ' More than two streams: the two with most packets, in order of appearance.
        If streams.Count > 2 Then
            Dim keep = streams.OrderByDescending(Function(s) s.Seqs.Count).Take(2).ToList()
            streams = streams.Where(Function(s) keep.Contains(s)).ToList()
        End If
        If streams.Count = 0 Then Console.Error.WriteLine("pcap2wav: no G.711 RTP stream in " & pcapPath)

        Dim channels As New List(Of Short())
        If streams.Count > 0 Then
            Dim t0 As Double = streams.Min(Function(s) s.FirstTime)
            For Each s In streams
                channels.Add(StreamSamples(s, CInt((s.FirstTime - t0) * 8000)))
            Next
        End If

        Dim wavPath As String = Path.ChangeExtension(pcapPath, ".wav")
        Try
            WriteWav(wavPath, channels)
        Catch ex As Exception
            Console.Error.WriteLine("pcap2wav: " & wavPath & ": " & ex.Message)
            Return 1
        End Try
        Console.WriteLine(pcapPath & " -> " & wavPath & ", " & streams.Count & " stream(s)")
        Return 0
    End Function

    Function U16(d As Byte(), o As Integer) As Integer
        Return (CInt(d(o)) << 8) Or d(o + 1)
    End Function

    Function U32(d As Byte(), o As Integer, bigEndian As Boolean) As UInteger
        If bigEndian Then
            Return (CUInt(d(o)) << 24) Or (CUInt(d(o + 1)) << 16) Or (CUInt(d(o + 2)) << 8) Or d(o + 3)
        End If
        Return (CUInt(d(o + 3)) << 24) Or (CUInt(d(o + 2)) << 16) Or (CUInt(d(o + 1)) << 8) Or d(o)
    End Function

    Function ReadStreams(d As Byte()) As List(Of RtpStream)
        If d.Length < 24 Then Throw New InvalidDataException("not a pcap file")
        Dim magic As UInteger = U32(d, 0, False)
        Dim big As Boolean, nano As Boolean
        Select Case magic
            Case &HA1B2C3D4UI : big = False : nano = False
            Case &HA1B23C4DUI : big = False : nano = True
            Case &HD4C3B2A1UI : big = True : nano = False
            Case &H4D3CB2A1UI : big = True : nano = True
            Case Else : Throw New InvalidDataException("not a pcap file (pcapng is not read)")
        End Select
        Dim linkType As UInteger = U32(d, 20, big) And &HFFFFUI

        Dim streams As New List(Of RtpStream)
        Dim off As Integer = 24
        Do While off + 16 <= d.Length
            Dim time As Double = U32(d, off, big) + U32(d, off + 4, big) / If(nano, 1000000000.0, 1000000.0)
            Dim caplen As Integer = CInt(U32(d, off + 8, big))
            Dim pkt As Integer = off + 16
            off = pkt + caplen
            If caplen < 0 OrElse off > d.Length Then Exit Do ' cut-off capture: keep what was read
            If caplen < 28 Then Continue Do
            Dim ip As Integer, proto As Integer
            Select Case linkType
                Case 1UI ' Ethernet, with VLAN tags
                    proto = U16(d, pkt + 12) : ip = pkt + 14
                    Do While (proto = &H8100 OrElse proto = &H88A8) AndAlso ip + 4 <= off
                        proto = U16(d, ip + 2) : ip += 4
                    Loop
                Case 113UI ' Linux cooked capture
                    proto = U16(d, pkt + 14) : ip = pkt + 16
                Case 276UI ' Linux cooked capture v2
                    proto = U16(d, pkt) : ip = pkt + 20
                Case 101UI, 12UI, 14UI ' raw IP
                    ip = pkt : proto = If(caplen > 0 AndAlso d(pkt) >> 4 = 6, &H86DD, &H800)
                Case Else
                    Throw New InvalidDataException("link type " & linkType & " is not read")
            End Select
            HandleIp(d, ip, off, proto, time, streams)
        Loop
        Return streams
    End Function

    Sub HandleIp(d As Byte(), ip As Integer, pktEnd As Integer, proto As Integer, time As Double, streams As List(Of RtpStream))
        Dim udp As Integer, ipEnd As Integer
        If proto = &H800 Then
            If ip + 20 > pktEnd OrElse d(ip) >> 4 <> 4 OrElse d(ip + 9) <> 17 Then Return
            If (U16(d, ip + 6) And &H3FFF) <> 0 Then Return ' fragment
            udp = ip + (d(ip) And 15) * 4
            ipEnd = Math.Min(pktEnd, ip + U16(d, ip + 2))
        ElseIf proto = &H86DD Then
            If ip + 40 > pktEnd OrElse d(ip + 6) <> 17 Then Return
            udp = ip + 40
            ipEnd = Math.Min(pktEnd, udp + U16(d, ip + 4))
        Else
            Return
        End If
        If udp + 8 > ipEnd Then Return
        Dim srcPort As Integer = U16(d, udp), dstPort As Integer = U16(d, udp + 2)
        If srcPort = 5060 OrElse dstPort = 5060 OrElse srcPort = 5061 OrElse dstPort = 5061 Then Return ' SIP
        Dim p As Integer = udp + 8
        Dim pEnd As Integer = Math.Min(ipEnd, udp + U16(d, udp + 4))
        HandleRtp(d, p, pEnd, time, streams)
    End Sub

    Sub HandleRtp(d As Byte(), p As Integer, pEnd As Integer, time As Double, streams As List(Of RtpStream))
        If pEnd - p < 12 OrElse d(p) >> 6 <> 2 Then Return
        Dim pt As Integer = d(p + 1) And &H7F
        If pt <> 0 AndAlso pt <> 8 Then Return
        Dim hdr As Integer = p + 12 + (d(p) And 15) * 4
        If (d(p) And &H10) <> 0 Then
            If hdr + 4 > pEnd Then Return
            hdr += 4 + U16(d, hdr + 2) * 4
        End If
        If (d(p) And &H20) <> 0 Then pEnd -= d(pEnd - 1)
        If hdr >= pEnd Then Return

        Dim ssrc As UInteger = U32(d, p + 8, True)
        Dim s As RtpStream = streams.Find(Function(x) x.Ssrc = ssrc)
        If s Is Nothing Then
            s = New RtpStream With {.Ssrc = ssrc, .FirstTime = time}
            streams.Add(s)
        End If
        ' Extended sequence number: the step from the highest seen, taken modulo 65536.
        Dim seq As Integer = U16(d, p + 2)
        Dim ext As Long = seq
        If s.LastExt >= 0 Then
            Dim diff As Long = seq - (s.LastExt And &HFFFF)
            If diff > 32767 Then diff -= 65536
            If diff < -32768 Then diff += 65536
            ext = s.LastExt + diff
        End If
        If ext > s.LastExt Then s.LastExt = ext

        Dim pcm(pEnd - hdr - 1) As Short
        For i As Integer = 0 To pcm.Length - 1
            pcm(i) = If(pt = 0, Ulaw(d(hdr + i)), Alaw(d(hdr + i)))
        Next
        s.Seqs.Add(ext)
        s.Audio.Add(pcm)
    End Sub

    ' G.711 mu-law byte to 16-bit linear.
    Function Ulaw(b As Byte) As Short
        Dim u As Integer = (Not CInt(b)) And &HFF
        Dim t As Integer = (((u And &HF) << 3) + &H84) << ((u And &H70) >> 4)
        Return CShort(If((u And &H80) <> 0, &H84 - t, t - &H84))
    End Function

    ' G.711 A-law byte to 16-bit linear.
    Function Alaw(b As Byte) As Short
        Dim a As Integer = b Xor &H55
        Dim t As Integer = (a And &HF) << 4
        Dim seg As Integer = (a And &H70) >> 4
        If seg = 0 Then
            t += 8
        Else
            t = (t + &H108) << (seg - 1)
        End If
        Return CShort(If((a And &H80) <> 0, t, -t))
    End Function

    ' The stream's samples in sequence order after lead silence; a duplicate packet is dropped,
    ' a lost one (up to 500 in a row) becomes silence as long as the packet before it.
    Function StreamSamples(s As RtpStream, lead As Integer) As Short()
        Dim order = Enumerable.Range(0, s.Seqs.Count).OrderBy(Function(i) s.Seqs(i)).ToList()
        Dim result As New List(Of Short)(New Short(Math.Max(lead, 0) - 1) {})
        Dim prev As Long = -1, prevLen As Integer = 0
        For Each i In order
            If prev >= 0 AndAlso s.Seqs(i) = prev Then Continue For
            If prev >= 0 Then
                Dim lost As Long = Math.Min(s.Seqs(i) - prev - 1, 500)
                result.AddRange(New Short(CInt(lost * prevLen) - 1) {})
            End If
            result.AddRange(s.Audio(i))
            prev = s.Seqs(i) : prevLen = s.Audio(i).Length
        Next
        Return result.ToArray()
    End Function

    Sub WriteWav(wavPath As String, channels As List(Of Short()))
        Dim nch As Integer = Math.Max(channels.Count, 1)
        Dim frames As Integer = If(channels.Count = 0, 0, channels.Max(Function(c) c.Length))
        Dim dataLen As Integer = frames * nch * 2
        Using w As New BinaryWriter(File.Create(wavPath))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + dataLen) : w.Write("WAVE".ToCharArray())
            w.Write("fmt ".ToCharArray()) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(nch))
            w.Write(8000) : w.Write(8000 * nch * 2) : w.Write(CShort(nch * 2)) : w.Write(CShort(16))
            w.Write("data".ToCharArray()) : w.Write(dataLen)
            For f As Integer = 0 To frames - 1
                For c As Integer = 0 To nch - 1
                    w.Write(If(c < channels.Count AndAlso f < channels(c).Length, channels(c)(f), 0S))
                Next
            Next
        End Using
    End Sub

End Module
