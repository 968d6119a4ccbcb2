Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Jobs 11-13: slave recorders (SlaveView rows), converter mode (WorkAsConverter) and
''' player-server mode (WorkAsHttp), each from the recorder's start through Form1's own code.
''' Ports 47600-47699.
''' </summary>
Public Class ModesTests

    Private Shared ReadOnly Data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data") & "/"
    Private Const MasterUsers As String = "alice;1;201;ep;;Agents" & vbLf & "recsoap;1;299;ep;;" & vbLf

    ''' <summary>Writes the settings (extraXml, e.g. a SLAVE element, before MAP), starts Form1 and runs body.</summary>
    Private Shared Sub WithRecorder(settings As String, extraXml As String, body As Action(Of cyraRio.Form1), ParamArray values As String())
        WriteSettings(settings, values)
        File.WriteAllText(settings & "iRecorder_Setup.xml", File.ReadAllText(settings & "iRecorder_Setup.xml").Replace("<MAP", extraXml & "<MAP"))
        OnStartedRecorder(body)
    End Sub

    ''' <summary>
    ''' Alice's call 4721: its record on the master's reporting and its recording in the slave's CF
    ''' store; returns the recording's path.
    ''' </summary>
    Private Shared Function SlaveRecording(pbx As PbxStubHost, slave As PbxStubHost) As String
        File.WriteAllText(pbx.DataDir & "records.txt", "4721;4721;" & Date.Now.ToString("dd.MM.yyyy") & " 10:15:50;o;PBX0;5;20;1201;alice;0301234567;Bob" & vbLf)
        Dim pcap = slave.DataDir & "cf/4721-0123456789abc-1.pcap"
        File.Copy(Data & "call1_pcmu_tones.pcap", pcap)
        Return pcap
    End Function

    ''' <summary>
    ''' A SLAVE element for a stand-in on port (slaveu/slavep), fetched every minute, last an hour
    ''' ago, in the window from/until ("HHMM").
    ''' </summary>
    Private Shared Function SlaveRow(nr As Integer, port As Integer, from As String, until As String) As String
        Return "<SLAVE SlaveNr=""" & nr & """ Sname=""S" & nr & """ Sipadd=""127.0.0.1:" & port & """ Suser=""slaveu"" SPW=""slavep"" SPath=""/DRIVE/CF0/recordings/"" " &
               "Shttps=""OFF"" Sinterval=""1"" Sfrom=""" & from & """ Sto=""" & until & """ Last=""" & Date.Now.AddHours(-1).ToString() & """/>"
    End Function

    ''' <summary>The master's settings: the stand-in pbx, the store in settings, agents of group Agents.</summary>
    Private Shared Function MasterSettings(pbx As PbxStubHost, settings As String) As String()
        Return pbx.Settings().Concat({"Recorder", "StorePath", settings & "store/", "Recorder", "AgentGRP", "Agents", "PBX", "PBXsoap", "recsoap"}).ToArray()
    End Function

    ''' <summary>
    ''' A slave row whose from/to window is closed now and whose last fetch is long past: a pass
    ''' leaves its recording alone; ReadSlave with the slave chosen fetches it at the next pass
    ''' and stores it like the master's (record from the master's reporting, store, report, delete).
    ''' </summary>
    <Fact>
    Public Sub SlaveIsFetchedOnReadSlaveOutsideItsWindow()
        Using pbx As New PbxStubHost(47600, MasterUsers)
            Using slave As New PbxStubHost(47601, "", "slaveu", "slavep")
                Dim pcap = SlaveRecording(pbx, slave)
                Dim minute = Date.Now.Hour * 60 + Date.Now.Minute
                Dim hhmm = Function(m As Integer) ((m Mod 1440) \ 60).ToString("00") & ((m Mod 1440) Mod 60).ToString("00")
                Dim settings = NewSettingsFolder()
                WithRecorder(settings, SlaveRow(1, 47601, hhmm(minute + 120), hhmm(minute + 180)),
                    Sub(main)
                        main.SynchTimer.Enabled = False
                        main.NPcapCheck()
                        Assert.True(File.Exists(pcap), "not fetched outside the window")
                        main.SlaveCombo.Text = "S1"
                        main.ReadSlave.PerformClick()
                        Assert.Equal("Wait", main.ReadSlave.Text)
                        main.NPcapCheck()
                        Assert.False(File.Exists(pcap), "deleted at the slave")
                        Assert.Equal("Read", main.ReadSlave.Text)
                        Dim stored = StoredThisMonth(settings & "store/")
                        Assert.Single(stored)
                        Assert.EndsWith("_1201.i.0301234567_5_4721-0123456789abc.mp3", stored(0))
                        Assert.Equal("4721" & vbTab & stored(0), File.ReadAllText(pbx.DataDir & "paths.txt").Trim())
                    End Sub, MasterSettings(pbx, settings))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Two slaves due in one pass, the second one unreachable: the first one's recording is stored,
    ''' counted and reported once, and the unreachable slave handles none of the rows listed before.
    ''' </summary>
    <Fact>
    Public Sub UnreachableSlaveAfterAReachableOneHandlesNothing()
        Using pbx As New PbxStubHost(47620, MasterUsers)
            Using slave As New PbxStubHost(47621, "", "slaveu", "slavep")
                SlaveRecording(pbx, slave)
                Dim settings = NewSettingsFolder()
                WithRecorder(settings, SlaveRow(1, 47621, "0000", "0000") & SlaveRow(2, 47629, "0000", "0000"),
                    Sub(main)
                        main.SynchTimer.Enabled = False
                        main.NPcapCheck()
                        Dim stored = StoredThisMonth(settings & "store/")
                        Assert.Single(stored)
                        Assert.Equal("0000001", main.TotRec.Text)
                        Assert.Equal("4721" & vbTab & stored(0), File.ReadAllText(pbx.DataDir & "paths.txt").Trim())
                    End Sub, MasterSettings(pbx, settings))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Converter mode: a pcap in a month folder of the store becomes the configured mp3 in place
    ''' on the main loop's tick and the pcap goes; a pcap in another folder is left alone.
    ''' </summary>
    <Fact>
    Public Sub ConverterModeConvertsPcapsInTheMonthFolders()
        Dim settings = NewSettingsFolder()
        Dim month = settings & "store/2024_05/"
        Directory.CreateDirectory(month)
        Directory.CreateDirectory(settings & "store/other")
        File.Copy(Data & "call2_pcma_speech.pcap", month & "call2.pcap")
        File.Copy(Data & "call2_pcma_speech.pcap", settings & "store/other/call2.pcap")
        WithRecorder(settings, "",
            Sub(main)
                Assert.Equal("CONVERTER MODE", main.SysStatus.Text)
                Assert.True(PumpUntil(Function() Not File.Exists(month & "call2.pcap"), 20), "pcap converted")
                Dim audio = File.ReadAllBytes(month & "call2.mp3")
                Assert.True(audio.Length > 4000 AndAlso audio(0) = &HFF AndAlso (audio(1) And &HE0) = &HE0, "MPEG audio")
                Assert.True(File.Exists(settings & "store/other/call2.pcap"))
                ' An earlier test's last poll completes on the shared UI thread after its window is gone
                ' and logs "Error in callPoll Result" here; only the converter's own errors count.
                Assert.DoesNotContain(ErrorLog(settings).Split(ChrW(10)), Function(line) line.Contains("Error") AndAlso Not line.Contains("Error in callPoll Result"))
            End Sub, "General", "WorkAsConverter", "ON", "Recorder", "StorePath", settings & "store/")
    End Sub

    ''' <summary>
    ''' Player-server mode: no PBX link is tried; a player connects, is listed with the time it came,
    ''' is answered (ending in iREC:ED), and is dropped from the list when it leaves.
    ''' </summary>
    <Fact>
    Public Sub PlayerServerModeListsPlayersOnline()
        Dim pbx As New TcpListener(IPAddress.Loopback, 47611)
        pbx.Start()
        Dim settings = NewSettingsFolder()
        Try
            WithRecorder(settings, "",
                Sub(main)
                    Assert.Equal("PLAYER SERVER MODE", main.SysStatus.Text)
                    Assert.True(PumpUntil(Function() main.reclin.BackColor = Drawing.Color.GreenYellow, 10), "player port open")
                    Dim online = Function() main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                    Using player As New TcpClient("127.0.0.1", 47610)
                        Dim w As New StreamWriter(player.GetStream()) With {.AutoFlush = True}
                        Dim before = Date.Now.AddSeconds(-1)
                        w.WriteLine("PlayerA")
                        Assert.True(PumpUntil(Function() online().Contains("PlayerA"), 10), "player listed")
                        Dim since = CDate(main.ListView1.Items(0).SubItems(1).Text)
                        Assert.InRange(since, before, Date.Now.AddSeconds(1))
                        w.WriteLine("iPLAY00KA")
                        Dim got = ""
                        Assert.True(PumpUntil(Function()
                                                  While player.Available > 0
                                                      Dim buf(player.Available - 1) As Byte
                                                      got &= Text.Encoding.ASCII.GetString(buf, 0, player.GetStream().Read(buf, 0, buf.Length))
                                                  End While
                                                  Return got.Contains("iREC:ED")
                                              End Function, 10), "answered: " & got)
                        Assert.Contains("iREC:00", got)
                    End Using
                    Assert.True(PumpUntil(Function() online().Length = 0, 10), "player dropped")
                    Assert.False(pbx.Pending(), "PBX link tried")
                    StopPlayerListener(main)
                End Sub, "General", "WorkAsHttp", "ON", "General", "PlayerPort", "47610", "General", "OWNTCP", "127.0.0.1",
                "Recorder", "StorePath", settings & "store/", "PBX", "PBXip", "127.0.0.1:47611", "Recorder", "IPAddr", "127.0.0.1:47611")
        Finally
            pbx.Stop()
        End Try
    End Sub

End Class
