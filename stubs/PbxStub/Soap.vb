' The PBX SOAP service of the stand-in (see PbxStub.vb): rpc/encoded requests in, rpc/encoded
' answers out, as the recorder's client class pbx_wsdl.pbx (SoapHttpClientProtocol) sends and
' reads them. Element names follow the client: <tns:XResponse> with <return> and the out
' parameters by name; types UserInfo, Group, CallInfo, No, Info, AnyInfo in namespace
' http://pelvovo.com/pbx.

Public Module Soap

    Private Const Ns As String = "http://pelvovo.com/pbx"

    Private Class Session
        Public Id As Integer
        Public Key As Integer
        Public User As String
        Public LastCalls As String = Nothing
    End Class

    Private ReadOnly Sessions As New Dictionary(Of Integer, Session)
    Private ReadOnly UserIds As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Private NextSession As Integer = 1
    Private NextUserId As Integer = 101
    Private ReadOnly Rnd As New Random()

    Private Class User
        Public Cn, Node, E164, Type, Guid As String
        Public Groups As String()
    End Class

    ''' <summary>users.txt in name order.</summary>
    Private Function Users() As List(Of User)
        Dim list As New List(Of User)
        For Each r In ReadTable("users.txt")
            If Field(r, 0) = "" Then Continue For
            Dim g = Field(r, 4)
            If g = "" Then g = Md5Hex("user:" & Field(r, 0).ToLowerInvariant()).ToUpperInvariant()
            list.Add(New User With {.Cn = Field(r, 0), .Node = Field(r, 1), .E164 = Field(r, 2), .Type = Field(r, 3), .Guid = g,
                     .Groups = Field(r, 5).Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToArray()})
        Next
        list.Sort(Function(a, b) String.Compare(a.Cn, b.Cn, StringComparison.OrdinalIgnoreCase))
        Return list
    End Function

    Private Function FindByCn(cn As String) As User
        Return Users().FirstOrDefault(Function(u) String.Equals(u.Cn, cn, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The lasting id of a user (the same for all sessions while the stub runs).</summary>
    Private Function UserId(cn As String) As Integer
        SyncLock UserIds
            Dim id As Integer
            If Not UserIds.TryGetValue(cn, id) Then
                id = NextUserId
                NextUserId += 1
                UserIds(cn) = id
            End If
            Return id
        End SyncLock
    End Function

    ' ------------------------------------------------------------ request

    ''' <summary>Answers one SOAP request; gives the HTTP status and a note for the log.</summary>
    Public Function Handle(ctx As HttpListenerContext) As Tuple(Of Integer, String)
        Dim body As String
        Using rd As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = rd.ReadToEnd()
        End Using
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        Dim method As String = ""
        Dim p As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Try
            doc.LoadXml(body)
            Dim bodyEl As XmlElement = Nothing
            For Each n As XmlNode In doc.DocumentElement.ChildNodes
                If TypeOf n Is XmlElement AndAlso n.LocalName = "Body" Then bodyEl = CType(n, XmlElement)
            Next
            Dim callEl As XmlElement = Nothing
            For Each n As XmlNode In bodyEl.ChildNodes
                If TypeOf n Is XmlElement AndAlso Not CType(n, XmlElement).HasAttribute("id") Then callEl = CType(n, XmlElement) : Exit For
            Next
            method = callEl.LocalName
            For Each n As XmlNode In callEl.ChildNodes
                If Not TypeOf n Is XmlElement Then Continue For
                Dim el = CType(n, XmlElement)
                Dim href = el.GetAttribute("href")
                If href.StartsWith("#") Then
                    For Each m As XmlNode In bodyEl.ChildNodes
                        If TypeOf m Is XmlElement AndAlso CType(m, XmlElement).GetAttribute("id") = href.Substring(1) Then el = CType(m, XmlElement)
                    Next
                End If
                p(n.LocalName) = If(el.GetAttribute("nil", "http://www.w3.org/2001/XMLSchema-instance") = "true", Nothing, el.InnerText)
            Next
        Catch ex As Exception
            Return Tuple.Create(Fault(ctx, "soap:Client", "bad request: " & ex.Message), "bad request")
        End Try

        Dim out As New StringBuilder()
        Dim note As String = method
        Select Case method
            Case "Admin"
                out.Append(XStr("return", Admin(Param(p, "xml"))))
            Case "Version"
                out.Append(XInt("return", 1))
                out.Append(XStr("GatekeeperID", "PbxStub"))
                out.Append(XStr("Location", "127.0.0.1:" & Program.Port))
                out.Append(XStr("FirmwareVersion", "stub-1.0"))
                out.Append(XStr("SerialNumber", "STUB-" & Program.Port.ToString("00000")))
            Case "Initialize"
                Dim s As New Session With {.User = Param(p, "user")}
                SyncLock Sessions
                    s.Id = NextSession
                    NextSession += 1
                    s.Key = Rnd.Next(1000, Integer.MaxValue)
                    Sessions(s.Id) = s
                End SyncLock
                note &= " session " & s.Id
                out.Append(XInt("return", s.Id))
                out.Append(XInt("key", s.Key))
            Case "Echo"
                Dim s = GetSession(Param(p, "session"))
                Dim ok = s IsNot Nothing AndAlso s.Key.ToString() = Param(p, "key")
                out.Append(XInt("return", If(ok, 1, 0)))
            Case "End"
                Dim s = GetSession(Param(p, "session"))
                If s IsNot Nothing Then
                    SyncLock Sessions
                        Sessions.Remove(s.Id)
                    End SyncLock
                End If
            Case "UserInitialize"
                Dim s = GetSession(Param(p, "session"))
                Dim u = FindByCn(Param(p, "user"))
                out.Append(XInt("return", If(s IsNot Nothing AndAlso u IsNot Nothing, UserId(u.Cn), 0)))
            Case "FindUser"
                Dim count As Integer = 0
                Integer.TryParse(Param(p, "count"), count)
                Dim start = Param(p, "cn")
                Dim found = Users().Where(Function(u) String.Compare(u.Cn, start, StringComparison.OrdinalIgnoreCase) >= 0).ToList()
                If count > 0 AndAlso found.Count > count Then found = found.Take(count).ToList()
                note &= " " & found.Count
                out.Append(Arr("return", "UserInfo", found.Select(Function(u) UserXml(u, True))))
            Case "License"
                ' This PBX grants no licence: the answer is always empty.
                out.Append(XStr("return", ""))
            Case "Poll"
                Dim r = Poll(Param(p, "session"))
                note &= " " & r.Item2
                out.Append("<return xsi:type=""tns:AnyInfo"">" & r.Item1 & "</return>")
            Case Else
                Return Tuple.Create(Fault(ctx, "soap:Client", "method not served by the stand-in: " & method), method)
        End Select
        Dim xml = Envelope("<tns:" & method & "Response>" & out.ToString() & "</tns:" & method & "Response>")
        Return Tuple.Create(Reply(ctx, 200, "text/xml; charset=utf-8", xml), note)
    End Function

    Private Function Param(p As Dictionary(Of String, String), name As String) As String
        Dim v As String = Nothing
        If p.TryGetValue(name, v) AndAlso v IsNot Nothing Then Return v
        Return ""
    End Function

    Private Function GetSession(id As String) As Session
        Dim n As Integer
        If Not Integer.TryParse(id, n) Then Return Nothing
        SyncLock Sessions
            Dim s As Session = Nothing
            Sessions.TryGetValue(n, s)
            Return s
        End SyncLock
    End Function

    ' ------------------------------------------------------------ methods

    ''' <summary>
    ''' Admin("&lt;show&gt;&lt;user cn='X'/&gt;&lt;/show&gt;"): the user's record as XML text,
    ''' &lt;user cn="X" ...&gt;&lt;grp name="G"/&gt;...&lt;/user&gt;; no user element for an unknown name.
    ''' </summary>
    Private Function Admin(cmd As String) As String
        Dim cn As String = Nothing
        Try
            Dim d As New XmlDocument()
            d.XmlResolver = Nothing
            d.LoadXml(cmd)
            Dim el = TryCast(d.SelectSingleNode("/show/user"), XmlElement)
            If el IsNot Nothing Then cn = el.GetAttribute("cn")
        Catch
            Return "<error>bad command</error>"
        End Try
        If cn Is Nothing Then Return "<error>command not served by the stand-in</error>"
        Dim u = FindByCn(cn)
        If u Is Nothing Then Return "<show/>"
        Dim sb As New StringBuilder("<show><user cn=""" & Esc(u.Cn) & """ e164=""" & Esc(u.E164) & """ h323=""" & Esc(u.Cn) &
                                    """ guid=""" & Esc(u.Guid) & """ type=""" & Esc(u.Type) & """ node=""" & Esc(u.Node) & """>")
        For Each g In u.Groups
            sb.Append("<grp name=""" & Esc(g) & """/>")
        Next
        sb.Append("</user></show>")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Poll(session): the calls of calls.txt. Waits up to one second for the file to change since
    ''' this session's last poll, then answers every line: AnyInfo.user with the users concerned and
    ''' AnyInfo.call with one CallInfo a call (info(0) type "conf", vals = conference id; active
    ''' False for an ended call).
    ''' </summary>
    Private Function Poll(sessionId As String) As Tuple(Of String, String)
        Dim s = GetSession(sessionId)
        Dim callsFile = Path.Combine(DataDir, "calls.txt")
        Dim text = ReadText(callsFile)
        Dim waited = DateTime.Now
        If s Is Nothing Then
            Thread.Sleep(1000)
        Else
            Do While text = s.LastCalls AndAlso (DateTime.Now - waited).TotalMilliseconds < 1000
                Thread.Sleep(100)
                text = ReadText(callsFile)
            Loop
            s.LastCalls = text
        End If
        Dim users As New List(Of String)
        Dim calls As New List(Of String)
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        If s IsNot Nothing Then
            For Each r In ReadTable("calls.txt")
                Dim callId As Integer
                If Not Integer.TryParse(Field(r, 0), callId) Then Continue For
                Dim cn = Field(r, 1)
                Dim u = FindByCn(cn)
                Dim st = Field(r, 3).ToLowerInvariant()
                Dim active = Not (st = "ended" OrElse st = "0" OrElse st = "false" OrElse st = "del")
                If u IsNot Nothing AndAlso seen.Add(u.Cn) Then users.Add(UserXml(u, False))
                Dim e164 = If(u Is Nothing, "", u.E164)
                Dim c As New StringBuilder()
                c.Append(XInt("user", UserId(If(u Is Nothing, cn, u.Cn))))
                c.Append(XInt("call", callId))
                c.Append(XInt("reg", 0))
                c.Append(XBool("active", active))
                c.Append(XInt("state", If(active, 1, 0)))
                c.Append(Arr("No", "No", {XStr("type", "this") & XStr("cn", cn) & XStr("e164", e164) & XStr("h323", cn)}))
                c.Append(XStr("msg", If(active, "active", "del")))
                c.Append(Arr("info", "Info", {XStr("type", "conf") & XInt("vali", 0) & XStr("vals", Field(r, 2))}))
                calls.Add(c.ToString())
            Next
        End If
        Return Tuple.Create(Arr("user", "UserInfo", users) & Arr("call", "CallInfo", calls),
                            If(s Is Nothing, "no session", calls.Count & " calls"))
    End Function

    Private Function ReadText(f As String) As String
        Try
            If File.Exists(f) Then Return File.ReadAllText(f)
        Catch
        End Try
        Return ""
    End Function

    ' ------------------------------------------------------------ encoding

    Private Function UserXml(u As User, withGroups As Boolean) As String
        Dim sb As New StringBuilder()
        sb.Append(XStr("guid", u.Guid))
        sb.Append(XStr("cn", u.Cn))
        sb.Append(XStr("dn", u.Cn))
        sb.Append(XStr("type", u.Type))
        sb.Append(XStr("e164", u.E164))
        sb.Append(XStr("h323", u.Cn))
        sb.Append(XStr("node", u.Node))
        sb.Append(XStr("nodenum", u.Node))
        If withGroups Then
            sb.Append(Arr("groups", "Group", u.Groups.Select(Function(g) XStr("group", g) & XBool("active", True))))
        End If
        Return sb.ToString()
    End Function

    Private Function XStr(name As String, value As String) As String
        Return "<" & name & " xsi:type=""xsd:string"">" & Esc(value) & "</" & name & ">"
    End Function

    Private Function XInt(name As String, value As Integer) As String
        Return "<" & name & " xsi:type=""xsd:int"">" & value.ToString() & "</" & name & ">"
    End Function

    Private Function XBool(name As String, value As Boolean) As String
        Return "<" & name & " xsi:type=""xsd:boolean"">" & If(value, "true", "false") & "</" & name & ">"
    End Function

    ''' <summary>An encoded array of structs of type tns:typeName, items inline.</summary>
    Private Function Arr(name As String, typeName As String, items As IEnumerable(Of String)) As String
        Dim list = items.ToList()
        Dim sb As New StringBuilder("<" & name & " xsi:type=""soapenc:Array"" soapenc:arrayType=""tns:" & typeName & "[" & list.Count & "]"">")
        For Each it In list
            sb.Append("<item xsi:type=""tns:" & typeName & """>" & it & "</item>")
        Next
        sb.Append("</" & name & ">")
        Return sb.ToString()
    End Function

    Private Function Envelope(inner As String) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:soapenc=""http://schemas.xmlsoap.org/soap/encoding/""" &
            " xmlns:tns=""" & Ns & """ xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" &
            "<soap:Body soap:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">" & inner & "</soap:Body></soap:Envelope>"
    End Function

    Private Function Fault(ctx As HttpListenerContext, code As String, text As String) As Integer
        Return Reply(ctx, 500, "text/xml; charset=utf-8",
                     Envelope("<soap:Fault><faultcode>" & code & "</faultcode><faultstring>" & Esc(text) & "</faultstring></soap:Fault>"))
    End Function

End Module
