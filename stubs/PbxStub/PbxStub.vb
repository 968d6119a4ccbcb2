' Stand-in for the PBX (telephone system) that the cyraRio voice recorder talks to, and for its
' reporting server. It is a small test server, not the real product: it answers only what the
' recorder calls, from plain text files in its data folder.
'
' One HttpListener on http://127.0.0.1:<port>/ serves three things:
'   1. the PBX SOAP service  POST /PBX0/user.soap   (rpc/encoded, namespace http://pelvovo.com/pbx,
'      HTTP Basic auth with <pbxUser>/<pbxPassword>): Admin, Version, Initialize, Echo, End,
'      UserInitialize, FindUser, License (always empty: this PBX grants no licence), Poll;
'   2. the CF/WebDAV recording store  GET/DELETE <cfpath>...  (default /DRIVE/CF0/recordings/),
'      files of <datadir>/cf/, HTML listing for folders (also cf/TCR/TMP/), digest auth
'      (qop="auth") with <cfUser>/<cfPassword>;
'   3. the reporting server  GET <reppath>?remote=1&confid=<id>[&path=<file>]  (default /report),
'      digest auth (qop="auth") with <repUser>/<repPassword>.
'
' Command line:
'   mono PbxStub.exe <port> <datadir> <pbxUser> <pbxPassword> [<cfUser> <cfPassword> <repUser> <repPassword>]
'                    [cfpath=/DRIVE/CF0/recordings/] [reppath=/report]
'   cfUser/cfPassword default to pbxUser/pbxPassword, repUser/repPassword to cfUser/cfPassword.
'   It prints "PbxStub listening on http://127.0.0.1:<port>/" once it accepts requests, then one
'   line per request.
'
' The recorder's settings for it (iRecorder_Setup.xml, values may be plain text):
'   <PBX PBXip="127.0.0.1:<port>" PBXuser="<pbxUser>" PBXpassw="<pbxPassword>" PBXsoap="<a cn of users.txt>"/>
'   <Recorder CFPath="/DRIVE/CF0/recordings/" IPAddr="127.0.0.1:<port>" CFuser="<cfUser>" CFpass="<cfPassword>" AgentGRP="<group>" .../>
'     (CFPath before IPAddr; IPAddr without "/" selects the recorder's CF listing decoder)
'   <Reporting RepIPadr="127.0.0.1:<port>" RepPath="/report" RepUser="<repUser>" RepPW="<repPassword>" .../>
'
' Data files (UTF-8 text, one entry a line; a line is split at tabs when it has one, else at ";";
' empty lines and lines starting with # are skipped; read anew on every request):
'   users.txt    cn;node;e164;type;guid;groups
'                node is the node number (nodenum), type ep|executive|gw|trunk|waiting|...,
'                groups a comma-separated list; an empty guid is made from the cn.
'                The recorder's agent call number is node & e164 (node "1", e164 "201" -> "1201").
'                FindUser answers them in name order (case ignored) from the given cn on, inclusive.
'                Example:  alice;1;201;ep;;Agents,Sales
'   calls.txt    callid;user;confid;state
'                the calls of the moment: callid a number, user a cn of users.txt, confid the
'                conference id (the text before "-" in the recording names <confid>-<n>.pcap),
'                state "active" or "ended" (also 1/0, true/false). A Poll waits up to one second
'                for this file to change since the session's last Poll, then answers all lines.
'                UserInitialize gives each cn a lasting id (101, 102, ... while the stub runs);
'                a Poll's CallInfo.user is that id.
'                Example:  501;alice;4711;active
'   records.txt  confid;id;time;dir;pbx;alert;duration;ep1_number;ep1_name;ep2_number;ep2_name[;...]
'                one call record of the reporting server per line (several lines with one confid
'                give several <record>s): id the record id (empty: confid), time
'                "DD.MM.YYYY hh:mm:ss" (answered as <time utc="time">time</time>), dir i|o,
'                pbx a name, alert and duration in seconds, then one flow event of four fields
'                (ep1 number, ep1 name, ep2 number, ep2 name; empty fields left out), optionally
'                more groups of four for further events.
'                Example:  4711;4711;01.05.2024 10:15:50;o;PBX0;5;20;1201;alice;0301234567;Bob
'   paths.txt    confid<TAB>path   written by the stub: the stored path the recorder reported
'                with &path=<file> (one line per confid, replaced on update)
'   deleted.txt  confid            written by the stub: one line appended for each &path= (empty),
'                which also removes that confid's lines from records.txt and paths.txt
'   cf/          the recording store: <confid>-<n>.pcap files, and cf/TCR/TMP/ for TCA-<id>_<x>.txt
'                markers (created at start when missing)

Imports System.Collections.Concurrent
Imports System.Security
Imports System.Text.RegularExpressions

Public Module Program

    Public Port As Integer
    Public DataDir As String
    Public PbxUser As String
    Public PbxPassword As String
    Public CfUser As String
    Public CfPassword As String
    Public RepUser As String
    Public RepPassword As String
    Public CfPath As String = "/DRIVE/CF0/recordings/"
    Public RepPath As String = "/report"
    Public Const SoapPath As String = "/PBX0/user.soap"

    ''' <summary>Guards the data files the stub writes (paths.txt, deleted.txt, records.txt).</summary>
    Public ReadOnly DataLock As New Object()

    Public Function Main(args As String()) As Integer
        Dim positional As New List(Of String)
        For Each a In args
            If a.StartsWith("cfpath=", StringComparison.OrdinalIgnoreCase) Then
                CfPath = a.Substring(7)
            ElseIf a.StartsWith("reppath=", StringComparison.OrdinalIgnoreCase) Then
                RepPath = a.Substring(8)
            Else
                positional.Add(a)
            End If
        Next
        If positional.Count < 4 Then
            Console.Error.WriteLine("usage: PbxStub.exe <port> <datadir> <pbxUser> <pbxPassword> [<cfUser> <cfPassword> <repUser> <repPassword>] [cfpath=/DRIVE/CF0/recordings/] [reppath=/report]")
            Return 2
        End If
        Port = Integer.Parse(positional(0))
        DataDir = Path.GetFullPath(positional(1))
        PbxUser = positional(2)
        PbxPassword = positional(3)
        CfUser = If(positional.Count > 4, positional(4), PbxUser)
        CfPassword = If(positional.Count > 5, positional(5), PbxPassword)
        RepUser = If(positional.Count > 6, positional(6), CfUser)
        RepPassword = If(positional.Count > 7, positional(7), CfPassword)
        If Not CfPath.StartsWith("/") Then CfPath = "/" & CfPath
        If Not CfPath.EndsWith("/") Then CfPath &= "/"
        If Not RepPath.StartsWith("/") Then RepPath = "/" & RepPath

        Directory.CreateDirectory(Path.Combine(DataDir, "cf", "TCR", "TMP"))

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        listener.AuthenticationSchemes = AuthenticationSchemes.Anonymous
        listener.Start()
        Console.WriteLine("PbxStub listening on http://127.0.0.1:" & Port & "/ data " & DataDir & " cfpath " & CfPath & " reppath " & RepPath)
        Console.Out.Flush()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Console.Error.WriteLine("listener: " & ex.Message)
                Continue Do
            End Try
            ThreadPool.QueueUserWorkItem(Sub(state) Handle(ctx))
        Loop
    End Function

    Private Sub Handle(ctx As HttpListenerContext)
        Dim status As Integer = 500
        Dim note As String = ""
        Try
            Dim p As String = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath)
            If String.Equals(p, SoapPath, StringComparison.OrdinalIgnoreCase) Then
                If Not BasicOk(ctx, PbxUser, PbxPassword) Then
                    ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""PbxStub SOAP""")
                    status = Reply(ctx, 401, "text/plain", "401 Unauthorized")
                Else
                    Dim r = Soap.Handle(ctx)
                    status = r.Item1
                    note = r.Item2
                End If
            ElseIf String.Equals(p, RepPath, StringComparison.OrdinalIgnoreCase) Then
                If DigestOk(ctx, RepUser, RepPassword, "PbxStub Reporting") Then
                    status = Store.Reporting(ctx)
                Else
                    status = 401
                End If
            ElseIf p.StartsWith(CfPath, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(p & "/", CfPath, StringComparison.OrdinalIgnoreCase) Then
                If DigestOk(ctx, CfUser, CfPassword, "PbxStub CF") Then
                    status = Store.CfStore(ctx, If(p.Length >= CfPath.Length, p.Substring(CfPath.Length), ""))
                Else
                    status = 401
                End If
            Else
                status = Reply(ctx, 404, "text/plain", "404 Not Found")
            End If
        Catch ex As Exception
            note = ex.Message
            Try
                status = Reply(ctx, 500, "text/plain", "500 " & ex.Message)
            Catch
            End Try
        End Try
        Log(ctx.Request.HttpMethod & " " & ctx.Request.RawUrl & " -> " & status & If(note <> "", " " & note, ""))
    End Sub

    Public Sub Log(line As String)
        Try
            SyncLock Console.Out
                Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & line)
                Console.Out.Flush()
            End SyncLock
        Catch
            ' a closed standard output must not end the stub
        End Try
    End Sub

    Public Function Reply(ctx As HttpListenerContext, status As Integer, contentType As String, body As String) As Integer
        Return ReplyBytes(ctx, status, contentType, New UTF8Encoding(False).GetBytes(body))
    End Function

    Public Function ReplyBytes(ctx As HttpListenerContext, status As Integer, contentType As String, body As Byte()) As Integer
        ctx.Response.StatusCode = status
        If contentType <> "" Then ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = body.Length
        If body.Length > 0 Then ctx.Response.OutputStream.Write(body, 0, body.Length)
        ctx.Response.OutputStream.Close()
        ctx.Response.Close()
        Return status
    End Function

    ' ---------------------------------------------------------------- data files

    ''' <summary>The entries of a data file: lines split at tabs (when the line has one) or ";".</summary>
    Public Function ReadTable(name As String) As List(Of String())
        Dim result As New List(Of String())
        Dim f = Path.Combine(DataDir, name)
        If Not File.Exists(f) Then Return result
        Dim lines As String()
        SyncLock DataLock
            lines = File.ReadAllLines(f, Encoding.UTF8)
        End SyncLock
        For Each raw In lines
            Dim line = raw.TrimEnd(ChrW(13))
            If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then Continue For
            result.Add(SplitLine(line))
        Next
        Return result
    End Function

    ''' <summary>The fields of a data line, split at tabs when it has one, else at ";".</summary>
    Public Function SplitLine(line As String) As String()
        Dim sep As Char = If(line.Contains(ControlChars.Tab), ControlChars.Tab, ";"c)
        Return line.Split(sep).Select(Function(x) x.Trim()).ToArray()
    End Function

    ''' <summary>Text escaped for XML and HTML; Nothing gives "".</summary>
    Public Function Esc(s As String) As String
        Return If(SecurityElement.Escape(If(s, "")), "")
    End Function

    Public Function Field(row As String(), i As Integer) As String
        Return If(i < row.Length, row(i), "")
    End Function

    ' ---------------------------------------------------------------- HTTP authentication

    Private Function BasicOk(ctx As HttpListenerContext, user As String, password As String) As Boolean
        Dim h = ctx.Request.Headers("Authorization")
        If h Is Nothing OrElse Not h.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then Return False
        Try
            Dim pair = Encoding.UTF8.GetString(Convert.FromBase64String(h.Substring(6).Trim()))
            Return pair = user & ":" & password
        Catch
            Return False
        End Try
    End Function

    Private ReadOnly Nonces As New ConcurrentDictionary(Of String, DateTime)

    Public Function Md5Hex(s As String) As String
        Using m = MD5.Create()
            Return String.Concat(m.ComputeHash(Encoding.UTF8.GetBytes(s)).Select(Function(b) b.ToString("x2")))
        End Using
    End Function

    ''' <summary>
    ''' Checks an HTTP digest Authorization header (RFC 2617, MD5, qop=auth) against user and
    ''' password. Without a valid one it sends the 401 challenge itself and returns False.
    ''' </summary>
    Private Function DigestOk(ctx As HttpListenerContext, user As String, password As String, realm As String) As Boolean
        Dim stale As Boolean = False
        Dim h = ctx.Request.Headers("Authorization")
        If h IsNot Nothing AndAlso h.StartsWith("Digest ", StringComparison.OrdinalIgnoreCase) Then
            Dim v As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each m As Match In Regex.Matches(h.Substring(7), "(\w+)\s*=\s*(?:""([^""]*)""|([^,\s]*))")
                v(m.Groups(1).Value) = If(m.Groups(2).Success, m.Groups(2).Value, m.Groups(3).Value)
            Next
            Dim g = Function(k As String) If(v.ContainsKey(k), v(k), "")
            Dim issued As DateTime
            If Not Nonces.TryGetValue(g("nonce"), issued) OrElse (DateTime.Now - issued).TotalHours > 1 Then
                stale = g("nonce") <> ""
            ElseIf g("username") = user AndAlso g("realm") = realm AndAlso g("qop") = "auth" AndAlso
                   Uri.UnescapeDataString(g("uri")) = Uri.UnescapeDataString(ctx.Request.RawUrl) Then
                Dim ha1 = Md5Hex(user & ":" & realm & ":" & password)
                Dim ha2 = Md5Hex(ctx.Request.HttpMethod & ":" & g("uri"))
                Dim expected = Md5Hex(ha1 & ":" & g("nonce") & ":" & g("nc") & ":" & g("cnonce") & ":" & g("qop") & ":" & ha2)
                If String.Equals(expected, g("response"), StringComparison.OrdinalIgnoreCase) Then Return True
            End If
        End If
        Dim nonce = Guid.NewGuid().ToString("N")
        Nonces(nonce) = DateTime.Now
        If Nonces.Count > 10000 Then
            For Each k In Nonces.Where(Function(x) (DateTime.Now - x.Value).TotalHours > 1).Select(Function(x) x.Key).ToList()
                Nonces.TryRemove(k, Nothing)
            Next
        End If
        ctx.Response.AddHeader("WWW-Authenticate", "Digest realm=""" & realm & """, qop=""auth"", nonce=""" & nonce &
                               """, opaque=""" & Md5Hex(realm) & """, algorithm=MD5" & If(stale, ", stale=true", ""))
        Reply(ctx, 401, "text/plain", "401 Unauthorized")
        Return False
    End Function

End Module
