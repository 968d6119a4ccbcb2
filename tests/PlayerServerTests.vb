Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' Job 9 (player server on OWNTCP:PlayerPort) and job 10 (link to the external application),
''' played through real sockets against the recorder's own Form1. Ports 47200-47299.
''' </summary>
Public Class PlayerServerTests

    ''' <summary>One end of a line link; lines are read on a background thread.</summary>
    Private Class LineClient
        ''' <summary>
        ''' AutoFlush is set on it, so each Send leaves at once without an explicit Flush.
        ''' </summary>
        Private ReadOnly writer As StreamWriter
        ''' <summary>
        ''' Filled by the reader thread and drained by Expect with TryTake, so the UI thread never
        ''' blocks on it.
        ''' </summary>
        Private ReadOnly lines As New Concurrent.BlockingCollection(Of String)
        Public ReadOnly Client As TcpClient

        Sub New(c As TcpClient)
            Client = c
            writer = New StreamWriter(c.GetStream()) With {.AutoFlush = True}
            Dim reader As New StreamReader(c.GetStream())
            ' The thread adds lines until ReadLine returns Nothing on a closed peer, or until
            ' closing the client throws, which is swallowed. As a background thread it can't keep
            ' the test process alive.
            Dim th As New Thread(Sub()
                                     Try
                                         Dim l = reader.ReadLine()
                                         While l IsNot Nothing
                                             lines.Add(l)
                                             l = reader.ReadLine()
                                         End While
                                     Catch
                                     End Try
                                 End Sub) With {.IsBackground = True}
            th.Start()
        End Sub

        Shared Function Player(port As Integer, nick As String) As LineClient
            ' The first line sent is the player's name; the recorder later reports a leaving
            ' player as "CLR" plus this name.
            Dim p As New LineClient(New TcpClient("127.0.0.1", port))
            p.Send(nick)
            Return p
        End Function

        Sub Send(line As String)
            writer.WriteLine(line)
        End Sub

        ''' <summary>Pumps the UI until a line starting with prefix (and holding part) comes; others are passed over.</summary>
        Function Expect(prefix As String, Optional part As String = "") As String
            ' Lines taken before a match are dropped. Each Expect must therefore follow the order
            ' in which lines arrive, or an earlier line is lost.
            Dim found As String = Nothing
            PumpUntil(Function()
                          Dim l As String = Nothing
                          ' Stops at the first match and leaves later lines queued for the next
                          ' Expect.
                          While found Is Nothing AndAlso lines.TryTake(l)
                              If l.StartsWith(prefix) AndAlso l.Contains(part) Then found = l
                          End While
                          Return found IsNot Nothing
                      End Function, 10)
            Assert.True(found IsNot Nothing, "no line " & prefix)
            Return found
        End Function
    End Class

    Private Shared Function StartRecorder(port As Integer, store As String, ParamArray extra As String()) As cyraRio.Form1
        Dim settings = NewSettingsFolder()
        ' HTTPSpw is the password the tests send with SP, and Rname R1 is the first line the
        ' application link receives.
        WriteSettings(settings, {"General", "PlayerPort", port.ToString, "General", "OWNTCP", "127.0.0.1",
                      "General", "HTTPSpw", "secret", "Recorder", "StorePath", store, "Recorder", "Rname", "R1"}.Concat(extra).ToArray())
        ' Called inside OnUiThread, so this is a fresh default Form1.
        Dim main = cyraRio.My.MyProject.Forms.Form1
        main.Show()
        ' The listener counts as started once reclin turns GreenYellow, within 20 seconds.
        Assert.True(PumpUntil(Function() main.reclin.BackColor = System.Drawing.Color.GreenYellow, 20), "player listener not started")
        Return main
    End Function


    <Fact>
    Public Sub PlayerCommandsAreAnsweredAndStatusGoesToEveryPlayer()
        Dim store = Path.Combine(Path.GetTempPath(), "player-store-" & Guid.NewGuid().ToString("N")) & "/"
        Dim month = store & "2024_05/"
        Directory.CreateDirectory(month)
        ' 31_05_2024_10-22 is day-first; SD must answer it as 2024_05_31_10-22.
        File.WriteAllText(month & "31_05_2024_10-22_1234.wav", "RIFF")       ' old name order, renamed by SD
        Dim rec = "2024_05_31_11-00_5678"
        ' Five bytes; SF below must return exactly their Base64, and SI their count.
        File.WriteAllBytes(month & rec & ".mp3", {73, 68, 51, 0, 255})
        File.WriteAllText(month & rec & ".xml", "<rec/>")
        OnUiThread(Sub()
                       Dim main = StartRecorder(47201, store)
                       main.SynchTimer.Enabled = False ' no main loop: it would take up the DEL marker and change counters
                       Try
                           Dim a = LineClient.Player(47201, "PlayerA")
                           ' Each newly connected player gets a status line starting "iREC:00".
                           a.Expect("iREC:00")
                           Dim b = LineClient.Player(47201, "PlayerB")
                           b.Expect("iREC:00")

                           ' Commands are "iPLAY00", a two-letter code and an argument. SP with
                           ' the HTTPSpw value is answered SPOK.
                           a.Send("iPLAY00SPsecret") : a.Expect("iREC:SPOK")
                           a.Send("iPLAY00ER") : a.Expect("iREC:01")
                           a.Send("iPLAY00SL") : a.Expect("iREC:SL2024_05")
                           ' The SD pattern lists month files under their new date-first name.
                           a.Send("iPLAY00SD2024_05*") : a.Expect("iREC:SD2024_05_31_10-22_1234.wav")
                           a.Send("iPLAY00SF" & rec & ".mp3") : a.Expect(Convert.ToBase64String({73, 68, 51, 0, 255}))
                           ' TN stores the note "call back" after "XXX". SX then returns the XML
                           ' file, and the note follows it as SN.
                           a.Send("iPLAY00TN" & rec & ".txtXXXcall back") : a.Send("iPLAY00SX" & rec & ".xml")
                           a.Expect("iREC:SX" & rec & ".xml<rec/>")
                           a.Expect("iREC:SN" & rec & ".xmlcall back")
                           ' SI gives the size 5 padded to ten digits.
                           a.Send("iPLAY00SI" & rec & ".mp3") : a.Expect("iREC:SI0000000005")
                           ' TL adds a log line, and "de" leaves a DEL marker named by player and
                           ' command.
                           a.Send("iPLAY00TLplayed it") : a.Send("iPLAY00de" & rec & ".mp3")
                           ' TA renames the file with "T123456" inserted before its extension.
                           a.Send("iPLAY00TA" & rec & ".mp3 ! 123456")
                           main.Doblinken = True
                           a.Send("iPLAY00AR") : a.Send("iPLAY00KA") : a.Expect("iREC:00NN")
                           ' These checks come after KA's answer, by which the earlier commands
                           ' from this player have been handled.
                           Assert.Contains(",PlayerA,played it", File.ReadAllText(store & "LOG/PlayerLog.txt"))
                           Assert.True(File.Exists(store & "DEL/PlayerA&de" & rec & ".mp3"))
                           Assert.True(File.Exists(month & rec & "T123456.mp3"))

                           ' a counter change and a line from the application reach both players
                           main.AccCNT.Text = "0042"
                           ' One counter change sends a new status to every connected player.
                           a.Expect("iREC:00", "0042") : b.Expect("iREC:00", "0042")
                           ' A line placed in SendToPL must reach both players.
                           main.SendToPL(1) = "APP:hello"
                           b.Send("iPLAY00KA")
                           a.Expect("APP:hello") : b.Expect("APP:hello")

                           a.Client.Close() : b.Client.Close()
                       Finally
                           ' In Finally, so the listener thread ends even when an assertion fails.
                           StopPlayerListener(main)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordAndALeavingPlayerLeaveTheOthersServed()
        Dim store = Path.Combine(Path.GetTempPath(), "player-store-" & Guid.NewGuid().ToString("N")) & "/"
        OnUiThread(Sub()
                       Dim main = StartRecorder(47202, store)
                       Try
                           Dim a = LineClient.Player(47202, "PlayerA")
                           a.Expect("iREC:00")
                           ' A wrong password is answered SPNOK.
                           a.Send("iPLAY00SPwrong") : a.Expect("iREC:SPNOK")
                           ' Sent before any accepted password, so no PlayerLog.txt may appear.
                           a.Send("iPLAY00TLbefore the password")

                           Dim b = LineClient.Player(47202, "PlayerB")
                           b.Expect("iREC:00")
                           b.Client.Close()
                           ' A leaving player shows up in JobBuffer as "CLR" plus its name.
                           Assert.True(PumpUntil(Function() main.JobBuffer.Items.Contains("CLRPlayerB"), 10), "leaving player not removed")
                           a.Send("iPLAY00ER") : a.Expect("iREC:01")
                           Assert.False(File.Exists(store & "LOG/PlayerLog.txt"), "log line taken before the password")
                           Dim c = LineClient.Player(47202, "PlayerC")
                           c.Expect("iREC:00")
                           c.Send("iPLAY00KA") : c.Expect("iREC:00")
                           ' a second player under a's name leaves: a stays in the status list
                           Dim d = LineClient.Player(47202, "PlayerA")
                           d.Expect("iREC:00")
                           d.Client.Close()
                           Assert.True(PumpUntil(Function() main.JobBuffer.Items.Contains("CLRPlayerA"), 10), "leaving namesake not removed")
                           main.AccCNT.Text = "0077"
                           ' After the namesake leaves, the first player still receives status.
                           a.Expect("iREC:00", "0077")

                           a.Client.Close() : c.Client.Close()
                       Finally
                           StopPlayerListener(main)
                       End Try
                   End Sub)
    End Sub

    ''' <summary>
    ''' Pumps until the recorder has connected to app. LinkCheck handles the link every KeepAlive + 1
    ''' ticks; the counter is set so that the next tick does.
    ''' </summary>
    Private Shared Function LinkFromRecorder(main As cyraRio.Form1, app As TcpListener) As LineClient
        ' Accepting starts before pumping, so a connection made during any tick is caught.
        Dim accepted = app.AcceptTcpClientAsync()
        PumpUntil(Function()
                      ' Raised again on every pump, so it holds however many ticks pass before the
                      ' accept completes.
                      If main.RecKeepAlive < main.KeepAlive Then main.RecKeepAlive = main.KeepAlive
                      Return accepted.IsCompleted
                  End Function, 20)
        Assert.True(accepted.IsCompleted, "recorder did not connect")
        Return New LineClient(accepted.Result)
    End Function

    ''' <summary>
    ''' The application server goes away: each link reader thread ends (they are foreground
    ''' threads).
    ''' </summary>
    Private Shared Sub EndLink(main As cyraRio.Form1, link As LineClient, app As TcpListener)
        If link IsNot Nothing Then link.Client.Close()
        app.Stop()
        ' ThreadState is a flag set, so it is masked. A thread that never started counts as ended.
        Dim ended = Function(t As Thread) (t.ThreadState And (Threading.ThreadState.Stopped Or Threading.ThreadState.Unstarted)) <> 0
        ' Both link reader threads must end within 10 seconds once the server is gone.
        Assert.True(PumpUntil(Function() ended(main.tx) AndAlso ended(main.tx2), 10), "link reader threads still running")
    End Sub

    Private Shared Function AppServer() As TcpListener
        Dim app As New TcpListener(IPAddress.Loopback, 47210)
        ' ReuseAddress lets a new listener bind 47210 right after the previous one stopped, as the
        ' reconnect test needs.
        app.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        app.Start()
        Return app
    End Function

    ''' <summary>
    ''' With the application linked, the last player to connect leaves: the application's next
    ''' lines still reach the remaining player, and a player connecting afterwards.
    ''' </summary>
    <Fact>
    Public Sub ApplicationLinesStillReachPlayersAfterOneLeaves()
        Dim store = Path.Combine(Path.GetTempPath(), "player-store-" & Guid.NewGuid().ToString("N")) & "/"
        Dim app = AppServer()
        OnUiThread(Sub()
                       ' The recorder links to AppServer's port 47210.
                       Dim main = StartRecorder(47203, store, "Recorder", "AppRadioTCP", "ON", "Recorder", "AppIPadr", "127.0.0.1", "Recorder", "AppPort", "47210")
                       Dim link As LineClient = Nothing
                       Try
                           link = LinkFromRecorder(main, app)
                           ' R1 is the Rname sent first on each connection.
                           link.Expect("R1")
                           Dim a = LineClient.Player(47203, "PlayerA")
                           a.Expect("iREC:00")
                           Dim b = LineClient.Player(47203, "PlayerB")
                           b.Expect("iREC:00")
                           b.Client.Close()
                           Assert.True(PumpUntil(Function() main.JobBuffer.Items.Contains("CLRPlayerB"), 10), "leaving player not removed")
                           Dim c As LineClient = Nothing
                           ' The third player connects just before the third line, so it must
                           ' receive only that line.
                           For Each line In {"iREC:99first", "iREC:99second", "iREC:99third"}
                               If line.EndsWith("third") Then c = LineClient.Player(47203, "PlayerC") : c.Expect("iREC:00")
                               link.Send(line)
                               ' Each line is first checked to have reached SendToPL.
                               Assert.True(PumpUntil(Function() main.SendToPL.Contains(line), 10), "not handed to the players: " & line)
                               ' A keep-alive from the first player precedes each check for the
                               ' line.
                               a.Send("iPLAY00KA") : a.Expect(line)
                           Next
                           c.Expect("iREC:99third")
                           a.Client.Close() : c.Client.Close()
                       Finally
                           ' The link is ended before the player listener stops.
                           EndLink(main, link, app)
                           StopPlayerListener(main)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ApplicationLinkSendsNameKeepAliveMessagesAndComesBack()
        ' Settings are written here directly, with no player port, and the recorder is started
        ' with OnStartedRecorder.
        Dim settings = NewSettingsFolder()
        WriteSettings(settings, "Recorder", "StorePath", settings & "store/", "Recorder", "Rname", "R1",
                      "Recorder", "AppRadioTCP", "ON", "Recorder", "AppIPadr", "127.0.0.1", "Recorder", "AppPort", "47210",
                      "Recorder", "AgentGRP", "Agents")
        Dim app = AppServer()
        Dim link As LineClient = Nothing
        OnStartedRecorder(Sub(main)
                       Try
                           link = LinkFromRecorder(main, app)
                           link.Expect("R1")
                           ' Setting the counter to KeepAlive makes the next tick send the
                           ' keep-alive "RecKA".
                           main.RecKeepAlive = main.KeepAlive
                           link.Expect("RecKA")

                           ' Agent row: column 0 name, 1 number, 4 call id 77, and column 6 True.
                           ' With RAgentCNT at 0, the next pass reports this row as a new call.
                           main.Agent(0, 0) = "alice" : main.Agent(0, 1) = "1201" : main.Agent(0, 4) = "77" : main.Agent(0, 6) = "True"
                           main.RAgentCNT = 0
                           main.NPcapCheck() ' the main loop's step that tells the application of a new agent call
                           ' Expected report: "!FRST!", then name, call id and number, separated
                           ' by "!".
                           link.Expect("!FRST!alice!77!1201")

                           link.Send("iREC:99to players")
                           Assert.True(PumpUntil(Function() main.SendToPL.Contains("iREC:99to players"), 10), "line not handed to the players")

                           ' the server goes away and comes back: the recorder connects again
                           link.Client.Close()
                           ' The link was closed just before; the server now stops and a new one
                           ' starts on the same port.
                           app.Stop()
                           app = AppServer()
                           link = LinkFromRecorder(main, app)
                           ' The new connection again starts with R1.
                           link.Expect("R1")
                       Finally
                           ' It ends whichever link and server are current, since both variables
                           ' were reassigned above.
                           EndLink(main, link, app)
                       End Try
                   End Sub)
    End Sub
End Class
