' Defines a class that fetches HTTP responses behind digest authentication and either returns the
' body as text or streams it into a file, alongside the form's timer, alarm, diagnostic and status
' handlers. GrabResponse drives the client: it reuses a stored challenge when it can, otherwise
' answers a 401 challenge with a second request, follows a 302 by calling itself, and spaces
' requests about one second apart through WarteCF. On the form side, Blink_Tick takes one queued
' job per tick from JobBuffer to update the pcap list or log a message, then blinks the
' indicators. MOFF_Click, MALRM_Click and AlarmReset set the flags (MAoff, Doblinken, MOFF.Text)
' that the tick reads. Several text-change handlers push the recorder status to all clients, and
' DateiDurchforsten scans the storage folders and hands each pcap file to Konvert.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Net
Imports System.Net.Sockets
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the last digest challenge (realm, nonce, qop) and its own cnonce and counter between
    ''' calls, so later requests can authenticate on the first try instead of waiting for a 401.
    ''' </summary>
    Public Class DigestAuthFixer
        Private _host As String
        Private _user As String
        Private _password As String
        Private _realm As String
        ''' <summary>
        ''' Server nonce taken from the last WWW-Authenticate header; it is sent back unchanged in
        ''' every digest header until a new challenge replaces it.
        ''' </summary>
        Private _nonce As String
        Private _qop As String
        Private _cnonce As String
        ''' <summary>
        ''' Time the cnonce was made; GrabResponse sends the stored credentials up front only while
        ''' this is less than an hour old.
        ''' </summary>
        Private _cnonceDate As DateTime
        ''' <summary>
        ''' Nonce count; it is set to 0 when a new challenge is parsed and raised before each header
        ''' is built, so the first header after a challenge carries 00000001.
        ''' </summary>
        Private _nc As Int32

        ''' <summary>
        ''' DateAndTime.Timer value, in seconds since midnight, at the last throttled request.
        ''' </summary>
        Public CFzeitV As Double

        Public Sub New(ByVal host As String, ByVal user As String,
    ByVal password As String)
            _host = host
            _user = user
            _password = password
        End Sub

        ''' <summary>
        ''' Returns the MD5 of the ASCII bytes as 32 lowercase hex digits, the form digest
        ''' authentication compares. Characters outside ASCII are encoded as "?" before hashing.
        ''' </summary>
        Private Function CalculateMd5Hash(
        ByVal input As String) As String
            Dim inputBytes As Byte() = Encoding.ASCII.GetBytes(input)
            Dim hash As Byte() = MD5.Create().ComputeHash(inputBytes)
            Dim sb As StringBuilder = New StringBuilder()
            For Each b As Byte In hash
                sb.Append(b.ToString("x2"))
            Next
            Return sb.ToString()
        End Function

        Private Function GrabHeaderVar(
        ByVal varName As String, ByVal header As String) As String
            ' Matches name="value" and captures the quoted value; an unquoted value such as
            ' qop=auth does not match and leads to the exception below.
            Dim regHeader As Regex = New Regex(
            String.Format("{0}=""([^""]*)""", varName))
            Dim matchHeader As Match = regHeader.Match(header)
            If matchHeader.Success Then Return matchHeader.Groups(1).Value
            Throw New ApplicationException(
            String.Format("Header {0} not found", varName))
        End Function

        ''' <summary>
        ''' Builds the Authorization value from the stored challenge: HA1 =
        ''' MD5(user:realm:password), HA2 = MD5(method:uri), response =
        ''' MD5(HA1:nonce:nc:cnonce:qop:HA2). The method must match the request's method, or the
        ''' server computes a different hash.
        ''' </summary>
        Private Function GetDigestHeader(
        ByVal dir As String, ByVal delete As Boolean) As String
            ' Raised before hashing because the server expects a new count for each use of the
            ' same nonce.
            _nc = _nc + 1

            Dim ha1 As String = CalculateMd5Hash(
            String.Format("{0}:{1}:{2}", _user, _realm, _password))
            Dim ha2 As String
            Dim method As String = "GET" 'GET oder DELETE
            If delete Then method = "DELETE"
            ha2 = CalculateMd5Hash(
            String.Format("{0}:{1}", method, dir))

            ' nc is written as eight digits in both the hash input and the header, e.g. 3 becomes
            ' 00000003; both must agree.
            Dim digestResponse As String =
            CalculateMd5Hash(
            String.Format("{0}:{1}:{2:00000000}:{3}:{4}:{5}",
            ha1, _nonce, _nc, _cnonce, _qop, ha2))

            Return String.Format(
            "Digest username=""{0}"", realm=""{1}"", nonce=""{2}"", uri=""{3}"", " +
            "algorithm=MD5, response=""{4}"", qop={5}, nc={6:00000000}, cnonce=""{7}""",
            _user, _realm, _nonce, dir, digestResponse, _qop, _nc, _cnonce)
        End Function

        ''' <summary>
        ''' Busy-waits for just over one second while pumping window messages with DoEvents, so the
        ''' form keeps responding during the pause.
        ''' </summary>
        Public Sub WarteCF()

            Try
                Dim startTime As Double
                startTime = DateAndTime.Timer

                Do
                    Application.DoEvents()
                    ' Timer falls back to zero at midnight, which makes the difference negative.
                    ' Example: start 86399.8, then Timer 0.1 gives -86399.7, so the start is reset
                    ' to 0.1 and the wait lasts one more second instead of never ending.
                    If Val(DateAndTime.Timer) - Val(startTime) < 0 Then
                        startTime = DateAndTime.Timer
                    End If
                Loop Until Val(DateAndTime.Timer) - Val(startTime) > 1
            Catch exep As Exception
                My.Forms.Form1.Meldung("Error in Waiting for CF" & Err.ToString, True, False)
            End Try

        End Sub


        ''' <summary>
        ''' Returns the response body as text, or "" after writing it to PcapFile when Ftrans is
        ''' True; most failures end as "" through the outer handler. DelStr chooses DELETE over GET,
        ''' and the credentials are taken from the constructor, not from Guser and Gpass.
        ''' </summary>
        Public Function GrabResponse(
        ByVal dir As String, ByVal myRoot As String, ByVal DelStr As Boolean, ByVal Reporting As Boolean, ByVal Guser As String, ByVal Gpass As String, ByVal Ftrans As Boolean, ByVal PcapFile As String) As String


            Try
                Dim nReadBytes As Integer
                Dim Nochmal As Boolean = False
                ' When both flags are set, the call runs as a plain GET with Reporting cleared.
                If DelStr = True And Reporting = True Then
                    DelStr = False
                    Reporting = False
                    Nochmal = True
                End If


                ' Unless IsWebDav is set, requests from this instance are spaced at least one second
                ' apart. CFzeitV holds the Timer value of the last request.
                If My.Forms.Form1.IsWebDav = False Then
                    ' Example: last request at 100.3, now 100.8, a gap of 0.5 under 1, so WarteCF
                    ' waits about a full second rather than the remaining half.
                    If Val(DateAndTime.Timer) - Val(CFzeitV) < 1 Then WarteCF()
                    CFzeitV = DateAndTime.Timer
                End If

                Dim rUrl As String = Nothing
                Dim rUri As Uri = Nothing
                ' A malformed address leaves rUri Nothing, so creating the request below throws
                ' and the outer handler returns "".
                Try
                    rUrl = String.Format("{0}{1}", myRoot, dir)
                    rUri = New Uri(rUrl)
                Catch exp As Exception

                End Try

                ' prepare web-requests:
                ' 1. request (get auth-params):
                Dim request As HttpWebRequest = CType(WebRequest.Create(rUri), HttpWebRequest)
                If DelStr = True Then request.Method = "DELETE" Else request.Method = "GET"

                request.AllowAutoRedirect = True         'Heureka!!!!!!!!!!!ohne geht es nicht
                request.ServicePoint.Expect100Continue = False
                request.ServicePoint.SetTcpKeepAlive(False, 0, 0)
                ' Within an hour of the last challenge, the stored nonce is reused with the next
                ' nc value. Without a stored cnonce, the request goes out unauthenticated and the
                ' server's 401 reaches the handler below.
                If Not String.IsNullOrEmpty(_cnonce) Then
                    If DateTime.Now.Subtract(_cnonceDate).TotalHours < 1 Then
                        ' re-use nonce
                        request.Headers.Add("Authorization", GetDigestHeader(rUri.PathAndQuery, DelStr))
                    End If
                End If
                ' Two seconds for the first try; the authenticated retry gets three.
                request.Timeout = 2000
                Dim response As HttpWebResponse
                Try
                    response = CType(request.GetResponse(), HttpWebResponse)

                Catch we As WebException

                    If InStr(we.Message, "(404") > 0 Then
                    End If
                    ' obtain params for digest-authentication:
                    Dim requiredAuth As String =
                    we.Response.Headers("WWW-Authenticate")
                    _realm = GrabHeaderVar("realm", requiredAuth)
                    _nonce = GrabHeaderVar("nonce", requiredAuth)
                    _qop = GrabHeaderVar("qop", requiredAuth)
                    ' A fresh challenge restarts the count, so the next header sends nc 00000001.
                    _nc = 0
                    Dim rndBytes(3) As Byte
                    Using rng As New RNGCryptoServiceProvider()
                        rng.GetBytes(rndBytes)
                    End Using
                    ' Client nonce from four random bytes. The remainder is 0 to 9876598, so the
                    ' value lies between 123400 and 9999998 and always has six or seven digits.
                    _cnonce = (123400 + CInt(BitConverter.ToUInt32(rndBytes, 0) Mod 9876599UI)).ToString()
                    _cnonceDate = DateTime.Now

                    ' check, if request is being redirected (wanted!!!) 
                    ' (e.g. hostname "vodafone.de" redirected to "www.vodafone.de"):
                    Dim request2 As HttpWebRequest = CType(WebRequest.Create(rUri), HttpWebRequest)
                    request2.ServicePoint.SetTcpKeepAlive(False, 0, 0)
                    If DelStr = True Then request2.Method = "DELETE" Else request2.Method = "GET"
                    request2.Timeout = 3000 'jetzt sind alle Hen drin, d.h. die DEBUG-Programme sollten hier auch ohne Fehlermeldung vorbei rauschen

                    request2.Headers.Add("Authorization",
                    GetDigestHeader(rUri.PathAndQuery, DelStr))
                    ' Redirects are not followed here so that a 302 can be seen and its Location
                    ' re-requested with new digest credentials.
                    request2.AllowAutoRedirect = False
                    ' A second failure, such as another 401, throws out of this handler and ends
                    ' in the outer catch with "".
                    response = CType(request2.GetResponse(), HttpWebResponse)

                    If response.StatusCode = HttpStatusCode.[Found] Then
                        ' redirection:
                        Dim redirectUrl As String =
                        response.Headers("Location")
                        response.Close()
                        request2.ServicePoint.CloseConnectionGroup(request2.ServicePoint.ConnectionName)

                        ' A Location path is appended to myRoot as dir; an absolute address is
                        ' taken as it stands. The redirected call always returns text (Ftrans
                        ' False, no file), even if a file was asked for.
                        If redirectUrl <> "" Then
                            If InStr(redirectUrl, "://") > 0 Then myRoot = ""
                            ' For a DELETE the one-second pause also comes before the redirected
                            ' call; DelStr is passed on, so the redirected request is still a
                            ' DELETE.
                            If DelStr = True Then WarteCF()
                            Return GrabResponse(redirectUrl, myRoot, DelStr, Reporting, Guser, Gpass, False, "")
                        Else
                            My.Forms.Form1.Meldung("Error in Grabresponse " & we.Message, True, False)
                            ' The rethrown exception is caught by the outer handler, so the caller
                            ' still receives "".
                            Throw
                        End If
                    Else
                        ' For a status other than 302, only the connection group is closed; the
                        ' response stays open and is read below.
                        request2.ServicePoint.CloseConnectionGroup(request2.ServicePoint.ConnectionName)
                    End If
                End Try

                If Ftrans = True Then
                    Dim Writer As FileStream = Nothing
                    Try
                        Dim Stream As Stream = response.GetResponseStream
                        ' Bounds 0 To 1024 give a 1025-byte buffer; a read returns at most that
                        ' many bytes and 0 at end of stream.
                        Dim Buffer(0 To 1024) As Byte
                        ' FileMode.Create overwrites an existing file of the same name.
                        Writer = New FileStream(PcapFile, FileMode.Create)
                        ' A stall of more than one second between chunks throws, and the catch
                        ' returns an error text.
                        Stream.ReadTimeout = 1000
                        nReadBytes = Stream.Read(Buffer, 0, Buffer.Length)
                        Do While nReadBytes <> 0
                            Writer.Write(Buffer, 0, nReadBytes)
                            nReadBytes = Stream.Read(Buffer, 0, Buffer.Length)
                        Loop
                        Writer.Close()
                    Catch Ex As Exception
                        If Writer IsNot Nothing Then Writer.Close()
                        If DelStr = True Then WarteCF()

                        ' Unlike the other failure paths, a failed file transfer returns a text
                        ' beginning "Fehler" followed by the exception, so callers can tell it
                        ' apart from the "" of success.
                        Return "Fehler " & Ex.ToString
                    Finally
                        response.Close()
                    End Try

                    If DelStr = True Then WarteCF()
                    Return ""

                Else
                    Try
                        Dim readStream As New StreamReader(response.GetResponseStream())
                        Dim res As String = readStream.ReadToEnd()
                        response.Close()
                        ' Closes the pooled connections to the host, as the keep-alive setting
                        ' above does, so the next call opens a new connection.
                        request.ServicePoint.CloseConnectionGroup(request.ServicePoint.ConnectionName)
                        If DelStr = True Then
                            WarteCF()
                        End If

                        Return res
                    Catch
                        Return ""
                    Finally
                        response.Close()
                    End Try
                End If

            Catch exp As Exception
                Return ""
            End Try
        End Function

    End Class

    Private Delegate Sub DAddItem(ByVal s As String)

    ''' <summary>
    ''' Each tick handles at most one queued job, the head of JobBuffer. Entries are a three-letter
    ''' command followed by a name, e.g. "ADDx.pcap" gives cmd "ADD" and pcapname "x.pcap". Then the
    ''' tick toggles the indicator colours.
    ''' </summary>
    Private Sub Blink_Tick(sender As Object, e As EventArgs) Handles Blink.Tick

        'Fileserv-Thread - über Blink...
        Try
            ' Jobs are taken from the queue only while Fileserv is True; the blinking below runs
            ' either way.
            If Fileserv = True Then
                Dim i As Integer
                If JobBuffer.Items.Count > 0 Then
                    Dim pcapname As String = Mid(JobBuffer.Items.Item(0), 4, 200)      'eigentlich komplett 
                    Dim cmd As String = Mid(JobBuffer.Items.Item(0), 1, 3)          'nur ADD oder CLR

                    If cmd = "ADD" Then
                        For i = 1 To ListView1.Items.Count
                            ' A name already in the list is dropped from the queue, and Exit Sub
                            ' also skips this tick's blinking.
                            If ListView1.Items(i - 1).Text = pcapname Then 'Datei gleichen Namens schon vorhanden - gleich wieder löschen
                                JobBuffer.Items.RemoveAt(0)
                                Exit Sub
                            End If
                        Next i

                        PCAPfiles(0) = pcapname
                        ' The second column holds the time the entry was added to the list.
                        PCAPfiles(1) = Date.Now
                        itm = New ListViewItem(PCAPfiles)
                        ListView1.Items.Add(itm)

                    ElseIf cmd = "CLR" Then
                        For i = 1 To ListView1.Items.Count
                            If ListView1.Items(i - 1).Text = pcapname Then
                                ' Only the first row with a matching name is removed.
                                ListView1.Items.Remove(ListView1.Items(i - 1))
                                Exit For
                            End If
                        Next i
                    ElseIf cmd = "MSG" Then
                        Meldung("MSG " & pcapname, False, False)
                    ElseIf cmd = "ERR" Then
                        Meldung("ERR " & pcapname, True, False)
                    End If
                    JobBuffer.Items.RemoveAt(0)

                End If
            End If
        Catch ex As Exception
            ' Drops the head job so a job that failed is not tried again on every tick.
            JobBuffer.Items.RemoveAt(0)
            Meldung("Error in Blink_Tick" & Err.ToString, True, False)
        End Try

        ' While the OFF button reads "ON" it flashes red and gray on each tick.
        If MOFF.Text = "ON" Then    'rotieren....
            If MOFF.BackColor = Color.Red Then
                MOFF.BackColor = Color.Gray
            Else
                MOFF.BackColor = Color.Red
            End If

        End If

        ' Doblinken starts the main alarm blink; AlarmReset clears it, and MAoff set by the OFF
        ' button stops the blink without clearing it.
        If Doblinken = False Then Exit Sub                          'Alle LEDs
        If MAoff = True Then Exit Sub

        ' The tag stores the blink phase, alternating "1" and "2", while the label shows red or
        ' gray to match.
        If MALRM.Tag = "1" Then
            MALRM.Tag = "2"
            MAlabel.BackColor = Color.Red
        Else
            MALRM.Tag = "1"
            MAlabel.BackColor = Color.Gray
        End If

    End Sub

    Private Sub MALRM_Click(sender As Object, e As EventArgs) Handles MALRM.Click
        AlarmReset()
        Vorsicht.Visible = False
        Meldung("Local Alarm Reset", True, False)
    End Sub

    Private Sub AlarmReset()

        MAlabel.BackColor = Color.GreenYellow               'MainAlarm
        CDRlamp.BackColor = Color.GreenYellow
        Disklamp.BackColor = Color.GreenYellow
        SWlamp.BackColor = Color.GreenYellow
        Setuplamp.BackColor = Color.GreenYellow

        ' The backup lamp is reset only from red, so any other colour it shows is kept.
        If Backuplamp.BackColor = Color.Red Then
            Backuplamp.BackColor = Color.GreenYellow
        End If

        ' Clearing both values stops the main alarm blink on the next tick.
        Blinken = 0
        Doblinken = False
    End Sub

    Private Sub Fensterbreite_Click(sender As Object, e As EventArgs) Handles Fensterbreite.Click
        ' Toggles between a narrow 443-pixel and a wide 1135-pixel window; any width above 1000
        ' counts as wide, and the button image is swapped to match.
        If Me.Width > 1000 Then
            Me.Width = 443
            Fensterbreite.BackgroundImage = My.Resources.MinAUF
        Else
            Fensterbreite.BackgroundImage = My.Resources.MinZu
            Me.Width = 1135
        End If

    End Sub

    Private Sub MyHelp_Click(sender As Object, e As EventArgs) Handles MyHelp.Click
        On Error Resume Next
        Dim Target As String = "http://wiki.pelvovo.com/index.php?title=Reference10:Concept_Voice_Recorder"
        OpenWithSystem(Target)
    End Sub

    ''' <summary>
    ''' Opens an address or folder with the system's opener; Mono's Process.Start does not open
    ''' one, so there xdg-open does.
    ''' </summary>
    Public Shared Sub OpenWithSystem(target As String)
        ' The target is put in quotes so that xdg-open receives it as one argument even when it
        ' contains spaces.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & target & """") Else Process.Start(target)
    End Sub

    Private Sub MOFF_Click(sender As Object, e As EventArgs) Handles MOFF.Click
        ' Toggles MAoff. Setting it stops the main alarm blink in Blink_Tick, and the "ON" text
        ' starts this button's own flashing there.
        If MAoff = True Then        'Das ist quasi eine LED
            MAoff = False
            MOFF.BackColor = Color.Gray
            MOFF.Text = "OFF"
        Else
            MAoff = True
            MOFF.BackColor = Color.Red
            MOFF.Text = "ON"

        End If
    End Sub

    Private Sub Vorsicht_Click(sender As Object, e As EventArgs) Handles Vorsicht.Click
        Vorsicht.Visible = False
    End Sub
    Private Sub AppReset_Click(sender As Object, e As EventArgs) Handles AppReset.Click
        LinkOK = True

    End Sub

    Private Sub ShowLic_Click(sender As Object, e As EventArgs) Handles ShowLic.Click
        Dim i As Integer
        ErrorLog.Items.Clear()

        If LicZuKlein = False Then
            ErrorLog.Items.Add("Lic o.k.")
        Else
            ErrorLog.Items.Add("Lic ALARM!")
        End If
        If Lines = True Then ErrorLog.Items.Add("--Lines mode--")
        ErrorLog.Items.Add("Lic loaded from PBX: " & LicUsed.Text)

        ' RAgentCNT is an inclusive upper bound, and only agents with both fields filled are
        ' listed.
        For i = 0 To RAgentCNT
            If Agent(i, 0) <> "" And Agent(i, 1) <> "" Then
                ErrorLog.Items.Add("User: " & Agent(i, 0) & " " & Agent(i, 1))
            End If
        Next i
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs)
        Me.Show()
    End Sub

    Private Sub TraceBut_Click(sender As Object, e As EventArgs) Handles TraceBut.Click
        Dim s As Integer
        Dim n As Integer
        Meldung("-----Trace start: ", True, False)
        ' Scans 100 by 10 slots and logs only those where field 1 or field 4 is non-empty, showing
        ' fields 0, 1, 4 and 2.
        For s = 0 To 99
            For n = 0 To 9
                If ZCCR(1, s, n) <> "" Or ZCCR(4, s, n) <> "" Then
                    Meldung("X:" & s.ToString & "Z:" & n.ToString & " ci.conf:" & ZCCR(0, s, n) & " ci.user:" & ZCCR(1, s, n) & " ci.call:" & ZCCR(4, s, n) & " ADet:" & ZCCR(2, s, n), True, False)

                End If
            Next n
        Next s
        Meldung("-----Trace stop: ", True, False)
    End Sub

    Private Sub ReadSlave_Click(sender As Object, e As EventArgs) Handles ReadSlave.Click
        Dim i As Integer
        Try
            ' An empty selection just resets the button to "Read".
            If SlaveCombo.Text = "" Then
                ReadSlave.Tag = ""
                ReadSlave.Text = "Read"
                Exit Sub
            End If

            For i = 0 To Konfig.SlaveView.Items.Count - 1
                If Konfig.SlaveView.Items(i).SubItems.Item(0).Text = SlaveCombo.Text Then
                    ' Column 11 of the matching slave row is a flag: "1" shows "Wait" on the
                    ' button, and clearing it shows "Read" again. Only the first row whose name
                    ' matches is changed.
                    If Konfig.SlaveView.Items(i).SubItems.Item(11).Text = "1" Then
                        Konfig.SlaveView.Items(i).SubItems.Item(11).Text = ""
                        ReadSlave.Text = "Read"
                    Else
                        Konfig.SlaveView.Items(i).SubItems.Item(11).Text = "1"
                        ReadSlave.Text = "Wait"
                    End If
                    Exit Sub
                End If
            Next i
            Meldung("Slave not found", False, False)

        Catch ex As Exception
            Meldung("Error " & Err.Number.ToString & " in Force Slave", True, True)
        End Try
    End Sub

    ' Code to detect the current change of RecCNT.Text
    Private Sub RecCNT_TextChanged(sender As Object, e As EventArgs) Handles RecCNT.TextChanged
        ' Each of these counter and visibility changes sends the whole current status to all
        ' connected clients.
        SendToAllClients(RecorderStatus())
    End Sub

    Private Sub FileDetect_TextChanged(sender As Object, e As EventArgs) Handles FileDetect.TextChanged
        SendToAllClients(RecorderStatus())
    End Sub

    Private Sub TotRec_TextChanged(sender As Object, e As EventArgs) Handles TotRec.TextChanged
        SendToAllClients(RecorderStatus())
    End Sub

    Private Sub AccCNT_TextChanged(sender As Object, e As EventArgs) Handles AccCNT.TextChanged
        SendToAllClients(RecorderStatus())
    End Sub

    Private Sub MyprogrB_VisibleChanged(sender As Object, e As EventArgs) Handles MyprogrB.VisibleChanged
        SendToAllClients(RecorderStatus())
    End Sub
    ''' <summary>
    ''' Scans the storage folder's subfolders and converts every pcap file found. DateiSucheSperren
    ''' stays True for the scan and is cleared on both the normal and the error path.
    ''' </summary>
    Private Sub DateiDurchforsten()
        DateiSucheSperren = True
        Dim dir As String = MystorePath
        Dim DNam As String = ""
        Dim fi As String = ""

        Try
            Dim entries As New List(Of String)(
            Directory.EnumerateDirectories(dir))
            For Each rd As String In entries
                DNam = IO.Path.GetFileName(rd)
                ' Only subfolder names of seven characters with "_" as the fifth character are
                ' scanned, e.g. "2017_08".
                If Len(DNam) = 7 And Mid(DNam, 5, 1) = "_" Then
                    Try
                        ' The count is shown with four digits, e.g. 7 files become "0007".
                        ' Changing the text fires FileDetect_TextChanged, which sends the status
                        ' to all clients.
                        FileDetect.Text = My.Computer.FileSystem.GetFiles(dir & DNam, FileIO.SearchOption.SearchTopLevelOnly, "*.pcap").Count.ToString("0000")
                        For Each fi In My.Computer.FileSystem.GetFiles(dir & DNam, FileIO.SearchOption.SearchTopLevelOnly, "*.pcap")
                            Meldung(fi, False, False)
                            ' Konvert takes the file name after the last "\", as GetFiles gives
                            ' it on Windows; under Mono the name follows a "/".
                            Konvert(dir & DNam & "\" & IO.Path.GetFileName(fi))
                        Next
                    Catch ex As Exception
                        ' A failure stops the current folder only; the loop goes on with the next
                        ' folder.
                        Meldung("Error " & Err.Number.ToString & " in Looping File " & fi, True, False)
                    End Try
                End If

            Next
            DateiSucheSperren = False
        Catch ex As Exception
            ' DNam names the last folder reached when the failure happened.
            Meldung("Error " & Err.Number.ToString & " in Looping Directory " & DNam, True, False)
            DateiSucheSperren = False
        End Try
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)
        DateiDurchforsten()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click



        ' Converts one pcap file at a fixed path.
        Konvert("C:\Essential\Audiofiles_De_Pat\Audiofiles\2017_08_18_1706_20.i.36_1_22426c8002975901db31009033260ee0-00903306225f-16.pcap")


    End Sub

    Public Delegate Sub ClearListCallback(ByVal item As String)

    ''' <summary>
    ''' Groups a client's network stream with the writer and reader opened over it, plus two text
    ''' fields for that client.
    ''' </summary>
    Private Structure Connection
        Public stream As NetworkStream
        Public streamw As StreamWriter
        Public streamr As StreamReader
        Public nick As String
        Public StartupTCP As String
    End Structure

    Public Delegate Sub SetListCallback(ByVal item As String)

    Public Delegate Sub threadentry(ByRef f As Form1)
End Class
