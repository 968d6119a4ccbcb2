Imports System.Net.Sockets
Imports System.Text.RegularExpressions

''' <summary>
''' Jobs 7 and 8: the start-up health check with its lamps, the master alarm with its e-mail, and
''' the storage depth with the delete reports to the reporting server, each through Form1's own
''' SynchTimer ticks against the PBX stand-in. The ticks are paced faster than at a user's start:
''' SynchTimer 0.3 s instead of 5 s, and ExtraDelay -6 takes out ReportingT's 5 s pause.
''' </summary>
Public Class HealthTests

    ''' <summary>
    ''' Two user rows in the format the PBX process reads from users.txt: alice in group Agents, and
    ''' recsoap in no group, the account RunRecorder names as PBXsoap.
    ''' </summary>
    Private Const Users As String = "alice;1;201;ep;;Agents" & vbLf & "recsoap;1;299;ep;;" & vbLf

    ''' <summary>
    ''' Settings are flat triples of section, key and value: the PBX process's own, then a store
    ''' inside the settings folder, NWdisk, recorder name R1, agent group and SOAP user. Each triple
    ''' in extra replaces any triple with the same section and key, so a test can move one value,
    ''' such as RepIPadr, without rebuilding the list.
    ''' </summary>
    Private Shared Sub RunRecorder(pbx As PbxStubHost, settings As String, body As Action(Of cyraRio.Form1), ParamArray extra As String())
        Dim values = pbx.Settings().Concat({"Recorder", "StorePath", settings & "store/", "Recorder", "NWdisk", "X",
                     "Recorder", "Rname", "R1", "Recorder", "AgentGRP", "Agents", "PBX", "PBXsoap", "recsoap"}).ToList()
        For i = 0 To extra.Length - 1 Step 3 ' an extra value replaces the stand-in's one
            ' Walks backwards in steps of three so RemoveRange only shifts triples already
            ' checked; j stays on a section name because both sources are whole triples. For
            ' example, an extra Reporting/RepIPadr drops the triple pointing reporting at the PBX
            ' process, and the new one is appended below.
            For j = values.Count - 3 To 0 Step -3
                If values(j) = extra(i) AndAlso values(j + 1) = extra(i + 1) Then values.RemoveRange(j, 3)
            Next
        Next
        WriteSettings(settings, values.Concat(extra).ToArray())
        OnStartedRecorder(Sub(main)
                       main.SynchTimer.Interval = 300
                       main.ExtraDelay = -6
                       body(main)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Waits for the normal-operation status, then expects the start-up phase to have ended and all
    ''' five lamps to be GreenYellow.
    ''' </summary>
    <Fact>
    Public Sub HealthCheckTurnsAllLampsGreenAndEndsTheStartUp()
        Using pbx As New PbxStubHost(47500, Users)
            RunRecorder(pbx, NewSettingsFolder(),
                        Sub(main)
                            Assert.True(PumpUntil(Function() main.SysStatus.Text = "Normal Operation", 20), main.SysStatus.Text)
                            Assert.False(main.StartUpFase)
                            For Each lamp In {main.Setuplamp, main.CDRlamp, main.PCAPlamp, main.Disklamp, main.SWlamp}
                                ' The lamp's name is appended on both sides so that a failure
                                ' message tells which lamp kept another colour.
                                Assert.Equal(Drawing.Color.GreenYellow.Name & " " & lamp.Name, lamp.BackColor.Name & " " & lamp.Name)
                            Next
                        End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Overriding RepIPadr leaves only the reporting link failing. The setup lamp still turns
    ''' green, the CDR lamp turns red, the start-up phase stays on, and the master text names the
    ''' reporting link.
    ''' </summary>
    <Fact>
    Public Sub StoppedReportingTurnsItsLampRedAndRaisesTheAlarm()
        ' The PBX answers, the reporting address (port 47501) has nothing listening.
        Using pbx As New PbxStubHost(47502, Users)
            RunRecorder(pbx, NewSettingsFolder(),
                        Sub(main)
                            ' These tests treat the Vorsicht control becoming visible as the
                            ' master alarm being raised.
                            Assert.True(PumpUntil(Function() main.Vorsicht.Visible, 20), "master alarm")
                            Assert.Equal(Drawing.Color.GreenYellow, main.Setuplamp.BackColor)
                            Assert.Equal(Drawing.Color.Red, main.CDRlamp.BackColor)
                            Assert.True(main.StartUpFase)
                            Assert.Equal("Reporting Link failure during Health-Check", main.RecLastMaster.Text)
                        End Sub, "Reporting", "RepIPadr", "127.0.0.1:47501")
        End Using
    End Sub

    ''' <summary>
    ''' One mail is sent while the demo-mode alarm stays raised, a second after MALRM resets it, and
    ''' none after MOFF mutes it before the next reset.
    ''' </summary>
    <Fact>
    Public Sub OneAlarmMailPerEpisodeResetAndMute()
        ' The stand-in PBX grants no licence: the demo mode alarm stays, so each reset starts a new
        ' episode while the alarm is not muted.
        Using smtp As New SmtpServer(), pbx As New PbxStubHost(47503, Users)
            RunRecorder(pbx, NewSettingsFolder(),
                        Sub(main)
                            Assert.True(PumpUntil(Function() smtp.Mails().Length = 1, 20), "first alarm mail")
                            Dim mail = smtp.Mails()(0)
                            Assert.Contains("To: ops@example.org", mail)
                            Assert.Contains("Subject: Voice Recorder R1 - ALARM NOTIFICATION", mail)
                            Assert.Contains("Automatic generated Alarm - Do NOT answer!", mail)
                            Assert.Contains("Message: Recorder runs in demo-mode", mail)
                            Assert.True(main.Vorsicht.Visible)
                            ' A condition that never holds makes PumpUntil run its whole period
                            ' and lets timer ticks fire; the single mail afterwards shows that the
                            ' raised alarm is not mailed again.
                            PumpUntil(Function() False, 2)
                            Assert.Single(smtp.Mails())
                            main.MALRM.PerformClick()
                            Assert.False(main.Vorsicht.Visible)
                            Assert.True(PumpUntil(Function() smtp.Mails().Length = 2, 10), "mail of the next episode")
                            main.MOFF.PerformClick()
                            main.MALRM.PerformClick()
                            PumpUntil(Function() False, 2)
                            Assert.Equal(2, smtp.Mails().Length)
                            Assert.False(main.Vorsicht.Visible)
                            Assert.Equal(Drawing.Color.GreenYellow, main.MAlabel.BackColor)
                        End Sub, "Reporting", "emailAccount", "ops@example.org", "Reporting", "emailServer", "127.0.0.1")
        End Using
    End Sub

    ''' <summary>
    ''' AutoClear 2 is expected to delete the folder from four months back with its file, keep the
    ''' current and previous months, and report only call 4711 through deleted.txt.
    ''' </summary>
    <Fact>
    Public Sub AutoClearRemovesOldMonthsAndReportsEachFile()
        Using pbx As New PbxStubHost(47504, Users)
            File.WriteAllText(pbx.DataDir & "records.txt", "4711;4711;01.05.2024 10:15:50;o;PBX0;5;20;1201;alice;0301234567;Bob" & vbLf)
            Dim settings = NewSettingsFolder()
            Dim store = settings & "store/"
            ' Folder names in yyyy_MM form for this month, one month back and four months back, so
            ' the test holds whenever it runs.
            Dim months = {0, -1, -4}.Select(Function(m) Date.Now.AddMonths(m).ToString("yyyy_MM")).ToArray()
            For Each m In months
                Directory.CreateDirectory(store & m)
            Next
            ' The old month without its underscore, then day 01, time 101550, extension 1201,
            ' direction o, the number, 20 and call 4711: the same fields as the records.txt row.
            Dim oldFile = months(2).Replace("_", "") & "01101550_1201.o.0301234567_20_4711-1.mp3"
            File.WriteAllText(store & months(2) & "/" & oldFile, "x")
            File.WriteAllText(store & months(1) & "/" & months(1).Replace("_", "") & "01101550_1201.o.0301234567_20_4712-1.mp3", "x")
            RunRecorder(pbx, settings,
                        Sub(main)
                            Dim deleted = pbx.DataDir & "deleted.txt"
                            ' Waits until the delete report has been written and no file is left
                            ' in store/DEL.
                            Assert.True(PumpUntil(Function() File.Exists(deleted) AndAlso Directory.GetFiles(store & "DEL").Length = 0, 20), "delete report")
                            Assert.Equal({"4711"}, File.ReadAllLines(deleted))
                            Assert.False(Directory.Exists(store & months(2)))
                            Assert.True(Directory.Exists(store & months(0)))
                            Assert.Single(Directory.GetFiles(store & months(1)))
                        End Sub, "Recorder", "AutoClear", "2")
        End Using
    End Sub

    ''' <summary>
    ''' Debian's aiosmtpd on 127.0.0.1:25 (the recorder's SmtpClient has no port setting), printing
    ''' each mail it receives.
    ''' </summary>
    Private Class SmtpServer
        Implements IDisposable

        Private ReadOnly server As Process
        ''' <summary>
        ''' Locked because OutputDataReceived appends from another thread while Mails reads from the
        ''' test thread.
        ''' </summary>
        Private ReadOnly output As New Text.StringBuilder

        Public Sub New()
            ' The -u flag keeps output unbuffered so each printed mail reaches the pipe at once;
            ' stderr is also read, and its lines are dropped.
            server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:25") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            AddHandler server.OutputDataReceived, Sub(s, e)
                                                      SyncLock output
                                                          output.AppendLine(e.Data)
                                                      End SyncLock
                                                  End Sub
            server.BeginOutputReadLine()
            server.BeginErrorReadLine()
            ' Polls port 25 every 100 ms for up to 10 s. A connection that opens and closes at
            ' once shows the server accepts, and an exited process fails at once instead of
            ' waiting out the deadline.
            Dim until = Date.Now.AddSeconds(10)
            Do
                Try
                    Using probe As New TcpClient("127.0.0.1", 25)
                    End Using
                    Exit Do
                Catch ex As SocketException
                    If Date.Now > until OrElse server.HasExited Then Throw New InvalidOperationException("aiosmtpd did not start")
                    Thread.Sleep(100)
                End Try
            Loop
        End Sub

        Public Function Mails() As String()
            SyncLock output
                ' Each mail is printed after a dashed MESSAGE FOLLOWS banner. Skipping the text
                ' before the first banner gives one entry per mail: two banners give three pieces
                ' and two mails.
                Return Regex.Split(output.ToString(), "-+ MESSAGE FOLLOWS -+").Skip(1).ToArray()
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not server.HasExited Then server.Kill()
            server.WaitForExit()
        End Sub
    End Class
End Class
