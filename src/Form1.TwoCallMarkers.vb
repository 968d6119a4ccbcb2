' Reads an HTML directory listing of the TCR/TMP folder under the configured path and tracks the
' marker files it finds in the TCF table. A marker is requested again, with GrabResponse's third
' flag set, once DeleteRecords mode, a timeout or a matching TCA entry settles it.
' Uhrzeit_Erkennen and DeltaMinuten supply the time values behind that timeout. KonDispatch
' converts a capture file and sends a notification through ExternalApplication, either as a
' command opened by the system or through SendToApplikation's ring buffer, which SendToServer
' flushes. IstClear sniffs a file's first characters for a known header, and Wait blocks the
' calling thread.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading
Imports System.Windows.Forms
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True as soon as one marker has been handled and requested again, and False when the
    ''' listing is empty, holds no "TCA-" entry, or no row leads to such a request. Rows are scanned
    ''' in listing order, so at most one marker is finished per call.
    ''' </summary>
    Private Function httpTCDateiLesen()
        Dim Timerstart As Double
        Dim TimeOut As Boolean
        Dim RowText As String
        Dim Zeitnib As String
        Dim Indextime As String
        Dim tcfId As String
        Dim LLc As Integer
        Dim Dateiname As String
        Try
            Dim zlc As Integer
            Dim teiler As Integer
            Dim myPath As String = Me.myCFpath
            ' A trailing slash is added only when it is missing, so both "x" and "x/" become
            ' "x/TCR/TMP/".
            If Microsoft.VisualBasic.Mid(myPath, Len(myPath), 1) <> "/" Then myPath += "/"
            myPath += "TCR/TMP/"


            SetupCFuser = UserBuffer.Text
            SetupCFpass = PasswBuffer.Text

            If Not IsWebDav Then
                Try
                    TimeOut = False
                    ' Without WebDAV, the loop keeps the UI responsive with DoEvents for about one
                    ' second before the listing is fetched.
                    Timerstart = DateAndTime.Timer
                    Do

                        Application.DoEvents()
                        If Val(DateAndTime.Timer) - Val(Timerstart) > 1 Then TimeOut = True

                        ' DateAndTime.Timer counts seconds since midnight, so a negative
                        ' difference means midnight has passed, and the start is reset so the loop
                        ' still ends.
                        If Val(DateAndTime.Timer) - Val(Timerstart) < 0 Then Timerstart = DateAndTime.Timer
                    Loop Until TimeOut = True
                Catch ex As Exception
                    Meldung("Error in Waiting for TCR CF" + Err.ToString, True, False)
                End Try
            End If


            Dim dirmodul As New DigestAuthFixer(NetzwerkPfad, SetupCFuser, SetupCFpass)

            Dim Result As String = Nothing
            Result = dirmodul.GrabResponse(myPath, NetzwerkPfad, False, False, SetupCFuser, SetupCFpass, False, "")

            If Result = "" Then
                Meldung("Error TCR directory not found/failed: " + NetzwerkPfad + myPath, True, False)
                Return False
            End If
            If InStr(Result, "TCA-") = 0 Then
                Return False
            End If

            Do
                zlc = InStr(Result, "</tr>")
                ' Each pass takes the text up to the next "</tr>" as one table row. The text
                ' before that tag is cut off by the "zlc + 5" step at the end of the loop.
                RowText = Mid(Result, 6, zlc)
                If InStr(RowText, "href=") > 0 And InStr(RowText, ".txt") > 0 Then
                    teiler = InStr(RowText, "href=")
                    ' The offset of 6 skips the five characters of "href=" plus the opening quote.
                    Dateiname = Mid(RowText, teiler + 6, 32000)



                    teiler = InStr(Dateiname, myCFpath + "TCR/TMP")
                    If teiler > 0 Then
                        Dateiname = Mid(Dateiname, teiler + Len(myCFpath + "TCR/TMP/"), 32000)
                    End If


                    teiler = InStr(Dateiname, ">")
                    If teiler > 2 Then
                        ' Keeps the text up to two characters before ">", which drops the closing
                        ' quote and the ">" itself.
                        Dateiname = Mid(Dateiname, 1, teiler - 2)
                    End If


                    teiler = InStr(Dateiname, ".txt")

                    ' For a name such as "TCA-1234_5678.txt", the next steps give tcfId "1234"
                    ' (between the first "-" and "_") and Zeitnib "5678" (after "_").
                    Indextime = Mid(Dateiname, 1, teiler - 1)

                    If InStr(Indextime, "-") > 0 Then
                        Indextime = Mid(Indextime, InStr(Indextime, "-") + 1, 80)

                        If InStr(Indextime, "_") > 0 Then
                            tcfId = Mid(Indextime, 1, InStr(Indextime, "_") - 1)
                            Zeitnib = Mid(Indextime, InStr(Indextime, "_") + 1, 80)

                            ' The search runs over the used slots plus one and stops at the first
                            ' empty slot or at the slot already holding this id. An unknown id is
                            ' therefore placed in the first free slot.
                            For LLc = 1 To Val(TCF(0, 0)) + 1
                                If TCF(LLc, 0) = "" Then Exit For
                                If TCF(LLc, 0) = tcfId Then Exit For
                            Next LLc

                            If TCF(LLc, 0) <> tcfId Then
                                TCF(LLc, 0) = tcfId
                                TCF(LLc, 1) = Zeitnib
                                ' Column 2 starts as the current minute of the hour, which
                                ' DeltaMinuten later compares against. In DeleteRecords mode,
                                ' Uhrzeit_Erkennen overwrites it.
                                TCF(LLc, 2) = Date.Now.Minute.ToString
                                TCF(0, 0) = LLc.ToString
                                If DeleteRecords Then
                                    Uhrzeit_Erkennen(LLc, RowText)
                                    Result = dirmodul.GrabResponse(myCFpath + "TCR/TMP/" + Dateiname, NetzwerkPfad, True, False, REPuser, REPpass, False, "")
                                    Return True
                                End If
                            Else
                                If DeleteRecords Then
                                    Uhrzeit_Erkennen(LLc, RowText)
                                    Result = dirmodul.GrabResponse(myCFpath + "TCR/TMP/" + Dateiname, NetzwerkPfad, True, False, REPuser, REPpass, False, "")
                                    Return True
                                End If
                                ' A known marker older than TCRto minutes is requested again and
                                ' its slot is cleared, but the loop continues with the next row.
                                If DeltaMinuten(TCF(LLc, 2)) = True Then
                                    Result = dirmodul.GrabResponse(myCFpath + "TCR/TMP/" + Dateiname, NetzwerkPfad, True, False, REPuser, REPpass, False, "")
                                    TCF(LLc, 2) = ""
                                    TCF(LLc, 1) = ""
                                    TCF(LLc, 0) = ""
                                Else
                                    For mma As Integer = 1 To Val(TCA(0, 0))
                                        ' A marker matches an agent entry by exact id in column 0 or
                                        ' 1, or by column 1 containing the id, and only the entry of
                                        ' the recording being handled (column 3).
                                        If (TCA(mma, 0) = TCF(LLc, 0) Or TCA(mma, 1) = TCF(LLc, 0) Or InStr(TCA(mma, 1), TCF(LLc, 0)) > 0) And TCA(mma, 3) = CDRrec Then

                                            Result = dirmodul.GrabResponse(myCFpath + "TCR/TMP/" + Dateiname, NetzwerkPfad, True, False, REPuser, REPpass, False, "")
                                            TCF(LLc, 2) = ""
                                            TCF(LLc, 1) = ""
                                            TCF(LLc, 0) = ""
                                            Return True
                                        End If
                                    Next
                                End If
                            End If
                        End If


                    End If
                End If

                ' Skips past the five characters of "</tr>", so the next pass starts at the
                ' following row.
                Result = Mid(Result, zlc + 5)
            Loop Until InStr(Result, "</tr>") = 0
            Return False
        Catch ex As Exception
            ' Error 57 is ignored silently. Error 91 is logged as recoverable, and any other error
            ' is logged as an error.
            If Err.Number = 57 Then
            ElseIf Err.Number = 91 Then
                Meldung("TCR file reading failed - try recover", False, True)
            Else
                Meldung("Error in TCR file reading. Error " & Err.Number.ToString, True, True)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores a minutes-of-day value in column 2 of the given TCF slot, taken from the first
    ''' "hh:mm" in the row. For example, "03:15 PM" gives (3 + 12) * 60 + 15 = 915. If no colon
    ''' appears after position 3, the current time is used instead.
    ''' </summary>
    Public Sub Uhrzeit_Erkennen(llc As Integer, RowText As String)
        Dim Stundefound As Integer
        Dim MinutesF As Integer
        Dim Hoursf As Integer
        Try
            Stundefound = InStr(RowText, ":")
            If Stundefound > 3 Then
                Hoursf = Val(Mid(RowText, Stundefound - 2, 2))
                MinutesF = Val(Mid(RowText, Stundefound + 1, 2))
                RowText = Mid(RowText, Stundefound, 30)
                ' "PM" is looked for only in the text from the colon onward, so an earlier "PM" in
                ' the row does not count.
                If InStr(RowText, "PM") > 1 Then Hoursf = Hoursf + 12
            Else
                MinutesF = Val(Date.Now.Minute)
                Hoursf = Val(Date.Now.Hour)
            End If
            TCF(llc, 2) = ((Hoursf * 60) + MinutesF).ToString
        Catch ex As Exception
            Meldung("Error in creting time base for not recordin g" + Err.Number.ToString, False, True)
        End Try
    End Sub


    ''' <summary>
    ''' NoHalt stays True for the whole run of the synchronous Konvert call. A StopRequest raised
    ''' meanwhile is acted on only after a normal finish.
    ''' </summary>
    Private Sub KonDispatch(PcapPath As String, MyIndex As String)


        Try
            SysStatus.Text = "Converting File"

            LabConv.Visible = True
            MyprogrB.Visible = True
            NoHalt = True

            Konvert(PcapPath)

            ' The notification is sent only when the agent's column 4 still holds this index
            ' (its conference, the part before the first hyphen, as SOAP_Aktion compares it).
            If Agent(MyLc, 4) = Split(MyIndex, "-")(0) Then
                Agent(MyLc, 6) = "False"
                Dim PcapPos As Integer
                ' The base name is the text before ".pcap" and after the last backslash. For
                ' example, "C:\rec\a.pcap" sends "!LAST!<agent 0>!<index>!a.wav!<agent 1>".
                PcapPos = InStr(PcapPath, ".pcap")
                If PcapPos > 0 Then
                    Dim NameOnly As String = Microsoft.VisualBasic.Mid(PcapPath, 1, PcapPos - 1)
                    Dim zlc As Integer
                    ' Scanning backward, the first backslash found is the last one in the path.
                    ' After that trim, NameOnly holds no further backslash, so the message is sent
                    ' once.
                    For zlc = Len(PcapPath) To 1 Step -1
                        If Microsoft.VisualBasic.Mid(NameOnly, zlc, 1) = "\" Then
                            NameOnly = Microsoft.VisualBasic.Mid(NameOnly, zlc + 1, 255)
                            ExternalApplication("!LAST!" + Agent(MyLc, 0) + "!" + MyIndex + "!" + Mid(NameOnly, 1, PcapPos - 1) + ".wav!" + Agent(MyLc, 1))
                        End If
                    Next zlc
                End If
            End If




            SysStatus.Text = "Normal operation"

            LabConv.Visible = False
            MyprogrB.Visible = False
            NoHalt = False
            If StopRequest Then beenden()
        Catch ex As Exception
            Meldung("Error " + Err.Number.ToString + " in KonDispatch ", True, False)
            ' In the error path, TCrecursiv is also reset and the UI is restored, but StopRequest
            ' is not checked.
            TCrecursiv = False
            LabConv.Visible = False
            MyprogrB.Visible = False
            NoHalt = False
        End Try

    End Sub

    ''' <summary>
    ''' Nothing is sent when no application port or no group is configured. In string mode, the data
    ''' is appended to a configured prefix and opened by the system. Otherwise, it is queued for the
    ''' application server only while AppEnabled is set.
    ''' </summary>
    Private Sub ExternalApplication(ExData As String)
        If Konfig.AppPort.Text = "" Then Exit Sub
        If MeineGruppe = "" Then Exit Sub
        Try
            Meldung("Send to application " + Konfig.AppLstring.Text + ExData, False, False)
            If Konfig.AppRadioString.Checked Then
                If Konfig.AppLstring.Text = "" Then Exit Sub
                OpenWithSystem(Konfig.AppLstring.Text + ExData)
            Else
                If AppEnabled = False Then Exit Sub
                ' App Server function
                RecKeepAlive = 0
                SendToApplikation(ExData)

            End If
        Catch ex As Exception
            Meldung("Error " + Err.Number.ToString + " in sending to application ", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' SendToAppServer works as a ring buffer: slot 0 holds the last written index, slot 1 the
    ''' index at which writing must stop, and messages sit in slots 2 to 50. For example, slot 0 =
    ''' "50" wraps to 2, and an empty slot 0 starts at 2. If the next slot equals slot 1's value,
    ''' the message is dropped.
    ''' </summary>
    Private Sub SendToApplikation(Mess As String)
        Dim aStart As Integer
        Dim aEnd As Integer

        aStart = Val(SendToAppServer(0))
        aEnd = Val(SendToAppServer(1))
        If aStart = 0 Then aStart = 1

        aStart = aStart + 1

        If aStart > 50 Then aStart = 2
        If aStart = aEnd Then Exit Sub
        SendToAppServer(aStart) = Mess
        SendToAppServer(0) = aStart.ToString

        SendToServer()
    End Sub

    ''' <summary>
    ''' Returns True when more than TCRto minutes have passed since minute minAlt of the hour,
    ''' counting across the hour boundary. For example, minAlt 55 at minute 5 gives 60 - 55 + 5 =
    ''' 10.
    ''' </summary>
    Private Function DeltaMinuten(minAlt As Integer)
        Dim currMin As Integer
        currMin = Val(Date.Now.Minute)
        If minAlt = currMin Then
            Return False
        ElseIf minAlt < currMin Then
            If currMin - minAlt > TCRto Then
                Return True
            Else
                Return False
            End If
        Else
            If 60 - minAlt + currMin > TCRto Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads characters 1 to 100 only when the file is longer than 100 bytes. Null characters are
    ''' skipped, so a shorter file yields an empty sample and False.
    ''' </summary>
    Private Function IstClear(datei As String) As Boolean
        Try
            Dim ReadBlock(100) As Char
            Dim Nibble As String = ""

            Dim Eintrag As StreamReader

            Eintrag = New StreamReader(datei)
            If Eintrag.BaseStream.Length > 100 Then Eintrag.ReadBlock(ReadBlock, 1, 100)

            Eintrag.Close()

            For Pointer = 1 To 100
                If ReadBlock(Pointer) <> vbNullChar Then Nibble += ReadBlock(Pointer)
            Next


            ' A WAV file is recognised by its RIFF and "WAVEfmt" header text. For ".mp3" names,
            ' the first two characters must have code 63, and for any other name the sample must
            ' contain "INVITE sip:".
            If InStr(Nibble, "RIFF") > 0 And InStr(Nibble, "WAVEfmt") > 0 Then
                Return True
            End If
            If InStr(datei, ".mp3") > 0 Then
                If Mid(Nibble, 1, 1) <> "" And Mid(Nibble, 2, 1) <> "" Then
                    If Asc(Mid(Nibble, 1, 1)) = 63 And Asc(Mid(Nibble, 2, 1)) = 63 Then
                        Return True
                    End If
                End If
            Else
                If InStr(Nibble, "INVITE sip:") > 0 Then
                    Return True
                End If

            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Blocks the calling thread for ms milliseconds on an event that is never signalled. Unlike
    ''' the DoEvents loop above, it does not pump UI messages.
    ''' </summary>
    Public Sub Wait(ByVal ms As Integer)
        Using h As New ManualResetEvent(False)
            h.WaitOne(ms)
        End Using
    End Sub


End Class
