Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace pbx_wsdl

    ''' <summary>
    ''' SOAP client of the PBX service (rpc/encoded, namespace http://pelvovo.com/pbx), endpoint
    ''' http[s]://&lt;PBX&gt;/PBX0/user.soap. Only the methods the recorder calls are declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Web.Services.WebServiceBindingAttribute(Name:="pbx", [Namespace]:="http://pelvovo.com/pbx"),
     System.Web.Services.Protocols.SoapRpcServiceAttribute(),
     System.Xml.Serialization.SoapIncludeAttribute(GetType(AnyInfo))>
    Partial Public Class pbx
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Callback for finished asynchronous Poll calls. PollAsync creates it on its first call
        ''' and reuses it afterwards, so every async Poll completes through
        ''' OnPollOperationCompleted.
        ''' </summary>
        Private PollOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Raised once for each PollAsync call when its request ends. A failed or cancelled request
        ''' raises it too, with Error or Cancelled set instead of a usable result.
        ''' </summary>
        Public Event PollCompleted As PollCompletedEventHandler

        Public Sub New()
            MyBase.New()
            ' This URL is only a default. Each call goes to whatever Url holds at the moment of
            ' the call, so it must point at the PBX host before the first request.
            Me.Url = "http://localhost/PBX0/user.soap"
        End Sub

        <SoapRpcMethod("http://pelvovo.com/pbx#Echo", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function Echo(ByVal session As Integer, ByVal key As Integer) As <SoapElement("return")> Integer
            ' Invoke sends the array items as the rpc parameters in their order: session first,
            ' then key. results(0) is the <return> element of the reply.
            Dim results() As Object = Me.Invoke("Echo", New Object() {session, key})
            Return CType(results(0), Integer)
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#Admin", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function Admin(ByVal xml As String) As <SoapElement("return")> String
            ' The command travels as one XML string, and the reply is also XML text. Both are
            ' passed through as strings, so parsing them is up to the caller.
            Dim results() As Object = Me.Invoke("Admin", New Object() {xml})
            Return CType(results(0), String)
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#Version", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function Version(ByRef GatekeeperID As String, ByRef Location As String, ByRef FirmwareVersion As String, ByRef SerialNumber As String) As <SoapElement("return")> Integer
            ' Version sends no parameters. The reply's values arrive in declared order: <return>
            ' first, then the four out parameters. That is why indexes 1 to 4 feed the ByRef
            ' arguments.
            Dim results() As Object = Me.Invoke("Version", New Object(-1) {})
            GatekeeperID = CType(results(1), String)
            Location = CType(results(2), String)
            FirmwareVersion = CType(results(3), String)
            SerialNumber = CType(results(4), String)
            Return CType(results(0), Integer)
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#Initialize", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function Initialize(ByVal user As String, ByVal appl As String, ByVal v As Boolean, ByVal v501 As Boolean, ByVal v700 As Boolean, ByVal v800 As Boolean, ByVal vx As Boolean, ByRef key As Integer) As <SoapElement("return")> Integer
            ' Only the seven input values are sent. The key comes back as the second reply value,
            ' results(1), and is written to the ByRef argument. The integer result is results(0).
            Dim results() As Object = Me.Invoke("Initialize", New Object() {user, appl, v, v501, v700, v800, vx})
            key = CType(results(1), Integer)
            Return CType(results(0), Integer)
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#UserInitialize", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function UserInitialize(ByVal session As Integer, ByVal user As String, ByVal xfer As Boolean, ByVal disc As Boolean, ByVal hw As String) As <SoapElement("return")> Integer
            ' The session number and user name are sent together with two flags and the hw string.
            ' Only the integer <return> comes back; there are no out values.
            Dim results() As Object = Me.Invoke("UserInitialize", New Object() {session, user, xfer, disc, hw})
            Return CType(results(0), Integer)
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#FindUser", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function FindUser(ByVal v501 As String, ByVal v700 As String, ByVal v800 As String, ByVal vx As String, ByVal cn As String, ByVal h323 As String, ByVal e164 As String, ByVal count As Integer, ByVal nonext As Integer, ByVal nodetails As Boolean) As <SoapElement("return")> UserInfo()
            ' All ten values map to the service parameters by position, so their order here must
            ' match the declaration. The reply's <return> is read as an array of UserInfo.
            Dim results() As Object = Me.Invoke("FindUser", New Object() {v501, v700, v800, vx, cn, h323, e164, count, nonext, nodetails})
            Return CType(results(0), UserInfo())
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#License", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function License(ByVal session As Integer, ByVal name As String) As <SoapElement("return")> String
            ' The licence name is sent with the session number. The string answer is returned as
            ' read, with no check on its content.
            Dim results() As Object = Me.Invoke("License", New Object() {session, name})
            Return CType(results(0), String)
        End Function

        <SoapRpcMethod("http://pelvovo.com/pbx#End", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Sub [End](ByVal session As Integer)
            ' Nothing is returned. Invoke still throws a SoapException if the service answers with
            ' a fault.
            Me.Invoke("End", New Object() {session})
        End Sub

        <SoapRpcMethod("http://pelvovo.com/pbx#Poll", RequestNamespace:="http://pelvovo.com/pbx", ResponseNamespace:="http://pelvovo.com/pbx")>
        Public Function Poll(ByVal session As Integer) As <SoapElement("return")> AnyInfo
            ' Blocks the calling thread until the reply arrives. SoapInclude(AnyInfo) on the class
            ' lets the encoded serializer read this return type.
            Dim results() As Object = Me.Invoke("Poll", New Object() {session})
            Return CType(results(0), AnyInfo)
        End Function

        Public Overloads Sub PollAsync(ByVal session As Integer)
            ' Delegates to the overload below with no user state, so the event's UserState is
            ' Nothing.
            Me.PollAsync(session, Nothing)
        End Sub

        Public Overloads Sub PollAsync(ByVal session As Integer, ByVal userState As Object)
            If (Me.PollOperationCompleted Is Nothing) Then
                ' The delegate is built on the first asynchronous call only. Later calls reuse the
                ' stored one instead of allocating a new delegate.
                Me.PollOperationCompleted = AddressOf Me.OnPollOperationCompleted
            End If
            ' InvokeAsync returns at once. The reply, error or cancellation arrives later through
            ' PollOperationCompleted, together with the userState given here.
            Me.InvokeAsync("Poll", New Object() {session}, Me.PollOperationCompleted, userState)
        End Sub

        Private Sub OnPollOperationCompleted(ByVal arg As Object)
            ' The base class passes InvokeCompletedEventArgs as a plain Object. Its Results,
            ' Error, Cancelled and UserState are handed on unchanged to PollCompleted subscribers.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PollCompleted(Me, New PollCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
    End Class
End Namespace
