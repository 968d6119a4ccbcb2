' Keeps a SOAP session to a PBX alive and rebuilds it when it fails, and keeps the link to an
' application server alive. The LinkCheck timer drives both: on each tick it handles the
' application-server keepalive and moves queued Arbeitsbuffer lines into SendToPL, and on every
' tenth tick, or when Synch is set, it runs reconnect through Invoke. reconnect echoes the session
' and, once pbxbroken is set, pings the active PBX, opens a new session and rebuilds the Agent
' table. The table comes from the agent list file or, failing that, from paging through all PBX
' users, and polling then starts on a separate myPBX client. If the PBX is unreachable it switches
' to the standby PBX instead; SetItems and ClearItem let other threads change JobBuffer on the
' form's thread.
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Timers
Imports System.IO.Ports
Imports System.Security.Permissions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public FileToKill(100, 1) As String
    ''' <summary>
    ''' Columns: 0 id, 1/9 first/last ep1 number, 2/10 first/last ep1 name, 3/11 first/last ep2
    ''' number, 4/12 first/last ep2 name, 5 direction, 6 ring seconds, 7 pbx, 8 time, 13 call seconds.
    ''' </summary>
    Public Rdata(99, 13) ' reporting data
    Public Cdata(9) 'calculated agent data

    Public PCAPfiles(6) As String
    Public DemoMode As Boolean = True
    ''' <summary>
    ''' Starts True so that the first reconnect builds a new session instead of trusting one that
    ''' does not exist yet; reconnect only sets it back to False after a complete load.
    ''' </summary>
    Dim pbxbroken As Boolean = True
    Public pollActive As Integer = 0
    Public TCA(1000, 3) As String
    Public TCF(100, 2) As String
    ''' <summary>
    ''' Rows 0 to 800, filled by reconnect from row 0 upward with RAgentCNT as the next free row:
    ''' column 0 call number, 1 user cn, 2 guid, 3 the UserInitialize id; reconnect discards the
    ''' whole table with ReDim before every rebuild.
    ''' </summary>
    Public Agent(800, 8) As String
    Public ConfNR(1000, 1) As String

    Dim client As New TcpClient
    ''' <summary>
    ''' Both threads are only created here with ListenToNewConnection as their entry point; nothing
    ''' in this part starts them.
    ''' </summary>
    Dim t As New Thread(AddressOf ListenToNewConnection)
    Dim nick As String = "unknown"
    Dim mainthread As New Thread(AddressOf ListenToNewConnection)
    Private PlayerConnections As List(Of Connection) = New List(Of Connection)()
    Private PlayerLogLock As New Object() ' PlayerLog.txt is written by every player's thread

    Public MyFLC As Boolean = False
    Public tx As New Thread(AddressOf ListenToAppServer)
    Public tx2 As New Thread(AddressOf ListenToAppServer)
    Public tx3 As New Thread(AddressOf ListenToAppServer)
    Public tx4 As New Thread(AddressOf ListenToAppServer)
    Public tx5 As New Thread(AddressOf ListenToAppServer)
    Public CString(100, 5) As String
    ''' <summary>
    ''' LinkCheck_Tick_1 fills slots 1 to 50 only, always taking the lowest empty one; an empty
    ''' string marks a free slot and slot 0 stays unused.
    ''' </summary>
    Public SendToPL(50) As String
    Public SendToAppServer(50) As String

    ''' <summary>
    ''' Bound to IPAddress.Any, so it covers every local interface on port IPport.
    ''' </summary>
    Private ipendpoint As New System.Net.IPEndPoint(System.Net.IPAddress.Any, IPport)
    Public ZCCR(4, 100, 10) As String
    Public SVlat(1000, 2) As String
    Public FIRSTlOAD As Boolean = False
    Public Salve(100, 9) As String
    Public ExtraDelay As Integer = 0
    Public LMastExist As Boolean = False
    Public NativePCAP As Boolean = False
    Public FileConvert As Boolean = False
    Public DateiSucheSperren As Boolean = False
    Public AESflag As Boolean = False
    Public bakgrwfail As Boolean = False
    Public myCPUdelay As Integer = 100
    Public RepDcheck As Boolean = False
    Public DeleteRecords As Boolean = False
    Public SynchRec(10) As String
    Public SwapUser(50) As String

    ''' <summary>
    ''' A failure in InitializeComponent is logged through Meldung and not rethrown, so the form
    ''' object is still created, possibly with controls missing.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
        Catch ex As Exception
            Meldung("Error in Initialize Component " & ex.Message, True, False)
        End Try
    End Sub

    Private Sub reconnect()
        Dim RequestId As String
        Dim guid As String
        Dim h323 As String
        Dim lastCn As String
        Dim e164 As String
        Dim userstate As String
        Dim version2 As String
        Dim location As String
        Dim firmware As String

        Dim results As Integer

        If pbxSession > 0 AndAlso RecGroup <> "" Then

            Meldung(ActivPBX & " session" & Str(pbxSession) & " on Recording Group " & RecGroup, True, False)
        End If
        Dim Delay As Double

        Try
            ' Version 1.0.0.5 reconnect actual session. Alternate PBX must do same !!!
            'Geht doch gar nicht weil nach Abbruch natürlich Session gelöscht
            If Echocheck Then
                ' Echo takes the session id and the key returned by Initialize; a result of 0 is
                ' treated as a dead session. Echocheck is cleared so that the next echo waits
                ' until the timer sets it again.
                Echoresult = pbxTimer.Echo(pbxSession, pbxKey)
                Echocheck = False
            Else
                ' When no echo is due the session is assumed alive, so a Synch-triggered run only
                ' rebuilds if pbxbroken is already set.
                Echoresult = 1
            End If

        Catch ex As Exception
            Echoresult = 0
            Meldung("Error in PBXsession Echo" & ex.ToString, True, False)
        End Try

        Try
            If Echoresult = 0 Then
                ' Microsoft.VisualBasic.Timer gives seconds since midnight; this loop spins for
                ' just over one second without DoEvents, and then the echo is tried a second time.
                Delay = Microsoft.VisualBasic.Timer ' Set Const for Delay Time (Sekunden) 
                Do

                Loop Until Val(Microsoft.VisualBasic.Timer) - Val(Delay) > 1

                Echoresult = pbxTimer.Echo(pbxSession, pbxKey)
            End If
            If Echoresult = 0 Then Meldung(Date.Now & " Error: " & "Echoresult still 0 in reconnet, session " & pbxSession.ToString & " pbxkey = " & pbxKey.ToString, True, False)

        Catch ex As Exception
            Meldung(Date.Now & " Error: " & "Echo fails again in reconnet, session " & pbxSession.ToString & " pbxkey = " & pbxKey.ToString, True, False)
        End Try
        ' Only a second failed echo marks the PBX broken; one failed echo followed by a good one
        ' leaves the session as it is.
        If Echoresult = 0 Then pbxbroken = True ' causes the subroutine "Polling pbx if all work fine and sets
        '                                       echocheck every minute to true
        Dim AllAgentsHave As Boolean
        If pbxbroken Then
            AllAgentsHave = True
            Dim allset As Boolean = False
            Try

                ' The red link colour stays until the rebuild below completes, so an early Exit
                ' Sub leaves the form showing the PBX as down and the next tick tries again.
                PBXlink.BackColor = Color.Red
                AgentCNT = 0
                actSTBPBXswitch()
                ' A 500 ms ping decides between rebuilding on the active PBX and switching to the
                ' standby PBX in the Else branch.
                If My.Computer.Network.Ping(PureIP(ActivPBX), 500) Then

                    pbxbroken = True

                    Dim PBXsec As String
                    If Konfig.PBXhttps.Checked Then
                        PBXsec = "s"
                    Else
                        PBXsec = ""
                    End If
                    pbxUrl = "http" & PBXsec & "://" & ActivPBX & "/PBX0/user.soap"
                    pbxTimer.Url = pbxUrl

                    pbxTimer.Credentials = New System.Net.NetworkCredential(Konfig.PBXuser.Text, Konfig.PBXpassw.Text, "")

                    ' Escape keeps quotes or angle brackets in the configured name from breaking
                    ' the XML attribute; the answer is later searched for "<user cn=" to confirm
                    ' that the user exists.
                    pbxUser = pbxTimer.Admin("<show><user cn='" & System.Security.SecurityElement.Escape(Konfig.PBXsoap.Text) & "'/></show>")

                    ' This check runs after the Admin query, so an empty name is still sent to the
                    ' PBX once before the method gives up with pbxbroken still True.
                    If Konfig.PBXsoap.Text = "" Then
                        Meldung("Warning: No SOAP user in configuration defined", True, False)
                        Exit Sub
                    End If
                    If InStr(pbxUser, "<user cn=") = 0 Then
                        Meldung("WARNING: Not found SOAP user in PBX!", True, False)
                        Exit Sub
                    End If

                    version2 = ""
                    location = ""
                    firmware = ""
                    serial = ""
                    ' Version fills the four strings passed to it, which is why they are cleared
                    ' first and then logged.
                    results = pbxTimer.Version(version2, location, firmware, serial)
                    Meldung("PBX: " & version2 & " Location " & location & " firmware " & firmware & " serial " & serial, True, False)
                    Meldung("PBX: " & version2 & " Location " & location & " firmware " & firmware & " serial " & serial, False, False)

                    results = 0

                    ' Initialize returns the new session id and fills pbxKey, and every later Echo
                    ' and UserInitialize uses this pair.
                    pbxSession = pbxTimer.Initialize(Konfig.PBXsoap.Text, "pelvovo Recording", True, True, True, True, True, pbxKey)
                    RequestId = "" 'Microsoft did not implement this paramter

                    pbxUserId = pbxTimer.UserInitialize(pbxSession, Konfig.PBXsoap.Text, True, True, RequestId)

                    Meldung("SOAP User initialisation. pbxUserID:" & Str(pbxUserId), False, False)

                    ' Without an agent group no agent can be matched, so the rebuild stops here
                    ' and pbxbroken stays True.
                    If MeineGruppe = "" Then
                        Meldung("No Agent group for Display and Start Sting defined", False, False)
                        Exit Sub
                    End If

                    Dim moh As String
                    Dim mohmoh As String
                    Dim mohtype As String

                    ' These values are the start keys for FindUser; in the full scan below they
                    ' are replaced by the last cn of each page to fetch the next one.
                    moh = "0"
                    lastCn = ""
                    guid = "0"
                    mohmoh = ""
                    mohtype = ""
                    h323 = "0"
                    e164 = "0"
                    userstate = "0"

                    AgentCNT = 0
                    RAgentCNT = 0
                    ReDim Agent(800, 8)
                    Dim loadResult As Boolean
                    loadResult = False

                    Try
                        If My.Computer.FileSystem.FileExists(Pfad & "\RECagentlist.txt") Then
                            Meldung("Agent List found - Read out Agent names", True, False)
                            ' Closes file number 1 in case an earlier run left it open, which
                            ' would make FileOpen fail.
                            FileClose(1)
                            FileOpen(1, Pfad & "\RECagentlist.txt", OpenMode.Input)

                            Dim uinfo1 As cyraRio.pbx_wsdl.UserInfo
                            Dim inputagent As String
                            Dim temp As String
                            Dim waitStart As Double
                            Do
                                Try
                                    ' Each line of the list is one user name; it is passed as a
                                    ' search key with a count of 1, so each line should yield that
                                    ' user.
                                    inputagent = LineInput(1)
                                    ' Set as soon as one line has been read, which makes the full
                                    ' PBX scan below unnecessary even if no user on the list
                                    ' qualifies.
                                    loadResult = True

                                    Dim uinfo As cyraRio.pbx_wsdl.UserInfo()
                                    uinfo = pbxTimer.FindUser(guid, h323, e164, userstate, inputagent, mohmoh, mohtype, 1, results, True)

                                    For Each uinfo1 In uinfo
                                        temp = uinfo1.cn & " " & uinfo1.type & " " & uinfo1.nodenum
                                        If uinfo1.type = "ep" Or uinfo1.type = "executive" Or uinfo1.type = "gw" Or uinfo1.type = "trunk" Then
                                            'bis jetzt keiner im allen Gruppen / ALL gefunden
                                            Dim groupcnt2 As Integer = 0
                                            Dim groupcnt As Integer = 0
                                            Dim cn As Object
                                            Dim var As Object
                                            Dim ganzegruppe As Array = uinfo1.groups
                                            Dim groupresult As Boolean = False
                                            ' groupresult ends True when any entry in the user's
                                            ' groups has a name exactly equal to MeineGruppe; the
                                            ' inner loop repeats the same test and does not change
                                            ' the outcome.
                                            If ganzegruppe.Length > 0 Then
                                                For Each cn In ganzegruppe
                                                    For Each var In ganzegruppe
                                                        If ganzegruppe(groupcnt).group.ToString = MeineGruppe Then
                                                            groupresult = True
                                                        End If
                                                    Next
                                                    groupcnt = groupcnt + 1
                                                Next
                                            End If
                                            If groupresult Then
                                                ' UserInitialize registers this user on the session,
                                                ' and its id is stored in column 3 for the agent.
                                                pbxUserId = pbxTimer.UserInitialize(pbxSession, uinfo1.cn, True, True, RequestId)
                                                pbxUser = pbxTimer.Admin("<show><user cn='" & System.Security.SecurityElement.Escape(uinfo1.cn) & "'/></show>")

                                                If uinfo1.cn <> Konfig.PBXsoap.Text Then
                                                    RequestId = ""
                                                    'Unter einem Benutzer einfach den Inhalt der Gruppe ausgeben.

                                                    If InStr(pbxUser, "<grp name=""" & MeineGruppe) <> 0 Then

                                                        If uinfo1.type = "ep" Or uinfo1.type = "executive" Then
                                                            Dim inc As Integer
                                                            'Achtung das Array braucht mehr größere Einträge wenn Anzahl der User häufiger vorkommt
                                                            If RAgentCNT = 0 Then inc = 0 Else inc = 1
                                                            If uinfo1.guid <> Agent(RAgentCNT - inc, 2) Then
                                                                Meldung("Loading " & uinfo1.h323, False, False)

                                                                ' The call number joins nodenum and e164 as text, so
                                                                ' nodenum "1" and e164 "23" give "123".
                                                                Agent(RAgentCNT, 0) = uinfo1.nodenum & uinfo1.e164 'Agent Call-Number
                                                                Agent(RAgentCNT, 1) = uinfo1.cn 'Agent user anme
                                                                Agent(RAgentCNT, 2) = uinfo1.guid
                                                                Agent(RAgentCNT, 3) = pbxUserId
                                                                RAgentCNT = RAgentCNT + 1

                                                            End If
                                                        End If

                                                    Else
                                                        Meldung("Skipping " & uinfo1.h323, False, False)
                                                    End If
                                                End If
                                            Else
                                                Meldung("WARNING: Agent is not in group: " & uinfo1.cn, True, False)
                                            End If
                                        Else
                                            Meldung("WARNING: Agent is not a User or Executive object: " & uinfo1.cn, True, False)
                                        End If

                                    Next uinfo1
                                Catch ex As Exception
                                    ' Any failure, from reading the file or from FindUser, ends
                                    ' the file loop; agents loaded so far are kept, and the full
                                    ' scan does not run if a line was read.
                                    Exit Do
                                End Try
                                ' Pauses 0.1 s between PBX requests while DoEvents keeps the form
                                ' responsive; Timer falls back to 0 at midnight, and a negative
                                ' difference restarts the wait.
                                waitStart = Microsoft.VisualBasic.Timer
                                Do
                                    Application.DoEvents()
                                    If Val(Microsoft.VisualBasic.Timer) - Val(waitStart) < 0 Then
                                        waitStart = Microsoft.VisualBasic.Timer 'Reset nach Tageswechsel
                                    End If
                                Loop Until Val(Microsoft.VisualBasic.Timer) - Val(waitStart) > 0.1

                            Loop Until EOF(1)
                        End If

                    Catch ex As Exception
                        ' Reached when opening or reading the list fails outside the inner Try,
                        ' and it switches to the full scan.
                        loadResult = False
                        Meldung("Error in read out Agent names: starting read out all names from PBX" & Err.Number.ToString, True, False)
                    End Try
                    FileClose(1)
                    If loadResult = False Then
                        Dim search As Integer = 1
                        Do
                            Dim counter As Integer = 1
                            Dim uinfo As cyraRio.pbx_wsdl.UserInfo()
                            ' Asks for up to 10 users following the current start keys; on the
                            ' first page these are the "0" values set above.
                            uinfo = pbxTimer.FindUser(guid, h323, e164, userstate, moh, mohmoh, mohtype, 10, results, True)
                            Dim uinfo1 As cyraRio.pbx_wsdl.UserInfo
                            Dim temp As String
                            For Each uinfo1 In uinfo
                                temp = uinfo1.cn & " " & uinfo1.type & " " & uinfo1.nodenum
                                If uinfo1.type = "ep" Or uinfo1.type = "executive" Or uinfo1.type = "gw" Or uinfo1.type = "trunk" Or uinfo1.type = "waiting" Then

                                    Dim groupcnt2 As Integer = 0
                                    Dim groupcnt As Integer = 0
                                    Dim cn As Object
                                    Dim var As Object
                                    Dim ganzegruppe As Array = uinfo1.groups
                                    Dim groupresult As Boolean = False
                                    If ganzegruppe.Length > 0 Then
                                        For Each cn In ganzegruppe
                                            For Each var In ganzegruppe
                                                If ganzegruppe(groupcnt).group.ToString = MeineGruppe Then
                                                    groupresult = True
                                                End If
                                            Next
                                            groupcnt = groupcnt + 1

                                        Next
                                    End If

                                    ' Here every user of a listed type is registered on the
                                    ' session before membership is known; whether it becomes an
                                    ' agent is decided only by the Admin text test below.
                                    pbxUserId = pbxTimer.UserInitialize(pbxSession, uinfo1.cn, True, True, RequestId)
                                    pbxUser = pbxTimer.Admin("<show><user cn='" & System.Security.SecurityElement.Escape(uinfo1.cn) & "'/></show>")
                                    If uinfo1.cn <> Konfig.PBXsoap.Text Then

                                        RequestId = ""
                                        If InStr(pbxUser, "<grp name=""" & MeineGruppe) <> 0 Then

                                            ' Besides ep, executive and waiting users, any type
                                            ' passes while Lines is set.
                                            If uinfo1.type = "ep" Or uinfo1.type = "executive" Or Lines Or uinfo1.type = "waiting" Then

                                                Dim inc As Integer
                                                'Achtung das Array braucht mehr größere Einträge wenn Anzahl der User häufiger vorkommt
                                                If RAgentCNT = 0 Then inc = 0 Else inc = 1
                                                If uinfo1.guid <> Agent(RAgentCNT - inc, 2) Then
                                                    Meldung("Loading " & uinfo1.h323, False, False)

                                                    Agent(RAgentCNT, 0) = uinfo1.nodenum & uinfo1.e164 'Agent Call-Number
                                                    Agent(RAgentCNT, 1) = uinfo1.cn 'Agent user anme
                                                    Agent(RAgentCNT, 2) = uinfo1.guid
                                                    Agent(RAgentCNT, 3) = pbxUserId
                                                    RAgentCNT = RAgentCNT + 1
                                                End If
                                            End If
                                        Else
                                            Meldung("Skipping " & uinfo1.h323, False, False)
                                        End If

                                    End If

                                End If

                                ' The last cn of the page becomes the start key of the next page.
                                lastCn = uinfo1.cn
                                counter = counter + 1
                            Next uinfo1

                            ' counter starts at 1, so a full page of 10 users gives 11 and another
                            ' page is fetched; a page of 7 users leaves 8 and ends the scan.
                            If counter = 11 Then
                                moh = lastCn
                                guid = lastCn
                                h323 = lastCn
                                e164 = lastCn
                                userstate = lastCn
                                allset = True
                                ' Echoes between pages so that the session is exercised during a
                                ' long scan; the result is not checked here.
                                Echoresult = pbxTimer.Echo(pbxSession, pbxKey)
                            Else
                                Exit Do
                            End If
                            ' Waits 0.1 s between pages without DoEvents, so the form does not
                            ' respond during each pause.
                            Dim waitStart As Double = Microsoft.VisualBasic.Timer
                            Do
                                If Val(Microsoft.VisualBasic.Timer) - Val(waitStart) < 0 Then
                                    waitStart = Microsoft.VisualBasic.Timer 'Reset nach Tagesumstellung
                                End If
                            Loop Until Val(Microsoft.VisualBasic.Timer) - Val(waitStart) > 0.1
                            ' The scan stops after 799 pages even if pages stay full.
                            search = search + 1
                        Loop Until search > 799
                    End If
                Else
                    ' The PBX did not answer the ping, so the standby PBX, if configured, is
                    ' marked active and the session is loaded through SoapLaden instead of rebuilt
                    ' here.
                    If Konfig.StbyPBX.Text <> "" Then StbyPBXactiv = True
                    actSTBPBXswitch()
                    AllAgentsHave = False
                    SoapLaden()
                    If Konfig.StbyPBX.Text <> "" And Konfig.StbyPCAP.Checked Then CFstatus() ' Force Un-/Conditional Forward on -off
                End If

            Catch ex As Exception
                Meldung("Try to connect PBX (catch) " & pbxUrl, False, False)
                ' The old session is ended first, followed by a wait of just over a second.
                ' pbxSession 0 then makes the next attempt open a new session. A PBX that no
                ' longer answers fails the End too; the switch to the standby PBX below still runs.
                If pbxSession > 0 Then
                    Meldung(Date.Now & " Try to shoot down session " & pbxSession.ToString, True, False)
                    Try : pbxTimer.End(pbxSession) : Catch : End Try

                    Delay = Microsoft.VisualBasic.Timer ' Set Const for Delay Time (Sekunden) 
                    Do
                        Application.DoEvents()
                    Loop Until Val(Microsoft.VisualBasic.Timer) - Val(Delay) > 1
                End If
                pbxSession = 0
                pbxbroken = True
                If Konfig.StbyPBX.Text <> "" Then StbyPBXactiv = True
                actSTBPBXswitch()
                AllAgentsHave = False
                SoapLaden()
            End Try

            ' Only the path where the ping succeeded keeps AllAgentsHave True; there the PBX is
            ' marked healthy, the link turns green and a fresh polling client starts.
            If AllAgentsHave Then
                pbxbroken = False
                PBXlink.BackColor = Color.GreenYellow
                LICTest()
                initPollPbxLink().startPolling()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds a separate SOAP client for long polling with the current pbxUrl and credentials. On
    ''' Error Resume Next skips any failing statement, so the object can come back only partly
    ''' configured.
    ''' </summary>
    Public Function initPollPbxLink() As myPBX
        On Error Resume Next
        Dim pbxUri As Uri = New Uri(pbxUrl)

        Dim pollPbx = New myPBX(Me)
        pollPbx.Url = pbxUrl
        pollPbx.PreAuthenticate = True
        ' A 2000 ms timeout keeps a hanging poll request from blocking its caller for long.
        pollPbx.Timeout = 2000

        pollPbx.Credentials = New System.Net.NetworkCredential(Konfig.PBXuser.Text, Konfig.PBXpassw.Text, "")

        ' Each call gets its own connection group, e.g. seq 3 gives "poll3" and the next call
        ' "poll4", so poll requests do not share pooled HTTP connections with pbxTimer or with
        ' earlier poll clients.
        pollPbx.ConnectionGroupName = "poll" + seq.ToString()
        seq = seq + 1
        Return pollPbx
    End Function

    ''' <summary>
    ''' Handles three jobs on each tick: the application-server keepalive, forwarding of queued work
    ''' lines, and the periodic PBX reconnect check.
    ''' </summary>
    Private Sub LinkCheck_Tick_1(sender As Object, e As EventArgs) Handles LinkCheck.Tick
        Dim cnt As Integer
        If AppEnabled Then
            RecKeepAlive += 1
            ' With KeepAlive 5, the keepalive work runs on every 6th tick, since the counter must
            ' exceed the limit.
            If RecKeepAlive > KeepAlive Then

                RecKeepAlive = 0
                ' Connecting is only tried after a successful ping on an earlier interval; a
                ' failed ping clears LinkOK so that the next successful ping leads to a new
                ' connect.
                If PingBoolean Then

                    If LinkOK Then
                        SendToApplikation("RecKA")
                    Else
                        ' A fresh TcpClient replaces the previous one before reconnecting, because
                        ' a closed client cannot be connected again.
                        client = New TcpClient
                        ApplicationConnect()
                    End If
                Else
                    Try
                        LinkOK = False
                        If My.Computer.Network.Ping(PureIP(Konfig.AppIPadr.Text), 800) Then
                            PingBoolean = True
                        Else
                            PingBoolean = False
                        End If

                    Catch ex As Exception
                        Meldung("Error ping application" & Err.ToString, True, False)
                    End Try
                End If

            End If

            Try 'V2.0.6.0 Neu aufbau Kommunikation zum Application-Server
                ' Drains Arbeitsbuffer from the front; each line goes into the lowest empty
                ' SendToPL slot, and when slots 1 to 50 are all taken the line is still removed
                ' from the buffer.
                If Arbeitsbuffer.Items.Count > 0 Then
                    Do
                        Instring = Arbeitsbuffer.Items.Item(0)
                        For cnt = 1 To 50
                            If SendToPL(cnt) = "" Then
                                SendToPL(cnt) = Instring
                                Exit For
                            End If
                        Next cnt
                        Select Case Mid(Instring, 1, 7)
                            Case "iREC:00"
                            Case "iREC:01"
                        End Select

                        Arbeitsbuffer.Items.RemoveAt(0)
                    Loop Until Arbeitsbuffer.Items.Count = 0
                End If

            Catch ex As Exception
                Meldung("Error in Send to application" & Err.ToString, True, False)
            End Try

        End If

        Try
            ' Ten ticks form the standard period; the counter returns to 0 after each reconnect
            ' run.
            tTick = tTick + 1  '10 Ticks ist unsere Standardzeit für periodische Abfragen
            If tTick > 9 Or Synch Then
                If tTick > 9 Then
                    ' The echo is requested only on the regular period; a run started by Synch
                    ' alone leaves Echocheck as it is.
                    Echocheck = True
                End If

                tTick = 0

                If Synch = True Then
                    Synch = False
                End If

                Dim reconnectEntry As New threadentry(AddressOf callReconnect)
                ' Invoke runs the delegate on the form's thread and waits until it returns. The
                ' timer rests meanwhile, so no tick starts a second reconnect while this one
                ' waits in DoEvents, e.g. loading the agents.
                LinkCheck.Enabled = False
                ' If the tick raises an exception before the timer is enabled again, the Catch
                ' only logs it, and the timer stays off.
                Me.Invoke(reconnectEntry, New Object() {Me})
                LinkCheck.Enabled = True

            End If
        Catch ex As Exception
            Meldung("Error call Reconnect " & Err.Number.ToString, True, False)

        End Try


    End Sub

    ''' <summary>
    ''' Can be called from any thread: off the form's thread it calls itself again through Invoke,
    ''' which waits until the item has been added to JobBuffer on the form's thread.
    ''' </summary>
    Public Sub SetItems(ByVal item As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        Try
            If Me.InvokeRequired Then
                Dim d As New SetListCallback(AddressOf SetItems)
                Me.Invoke(d, New Object() {item})

            Else

                JobBuffer.Items.Add(item)       'Eingänge nicht einsetzen

            End If
        Catch ex As Exception
            Meldung("Error in Set Items" & Err.ToString, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the oldest JobBuffer entry and, like SetItems, moves to the form's thread first when
    ''' needed.
    ''' </summary>
    Public Sub ClearItem()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        Try
            If Me.InvokeRequired Then
                Dim d As New ClearListCallback(AddressOf ClearItem)
                ' The array carries one placeholder object as the single argument for the delegate
                ' call.
                Me.Invoke(d, New Object() {New Object()})
            Else

                ' On an empty JobBuffer RemoveAt(0) throws ArgumentOutOfRangeException, which the
                ' Catch only logs.
                JobBuffer.Items.RemoveAt(0)  'Eingänge nicht einsetzen
            End If
        Catch ex As Exception
            Meldung("Error in Clear Item" & Err.ToString, True, False)
        End Try

    End Sub
End Class
