''' <summary>
''' Stand-in for the document server's authentication web service, which can't be had here. It
''' answers the eight SOAP 1.1 operations of Authentication over HttpListener, with accounts from
''' a plain file and sessions kept in memory.
''' </summary>
Public Class AuthenticationService
    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"

    Private Class Session
        Public Kind As String
        Public Name As String
        Public Application As String
        Public Expires As Date
    End Class

    Private ReadOnly listener As New HttpListener()
    Private ReadOnly accounts As New Dictionary(Of String, String)
    Private ReadOnly sessions As New Dictionary(Of String, Session)

    ''' <param name="prefix">HttpListener prefix, such as http://127.0.0.1:8080/services/Authentication/</param>
    ''' <param name="accountsFile">Lines of "user NAME PASSWORD" or "application ID PASSWORD".</param>
    Public Sub New(prefix As String, accountsFile As String)
        For Each line In File.ReadAllLines(accountsFile)
            Dim parts = line.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 3 Then accounts(parts(0) & " " & parts(1)) = parts(2)
        Next
        listener.Prefixes.Add(prefix)
    End Sub

    Public Shared Sub Main(args() As String)
        Dim service As New AuthenticationService(args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
        service.Start()
        Console.WriteLine("Authentication stand-in listening on " & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim loopThread As New Thread(AddressOf Serve) With {.IsBackground = True}
        loopThread.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            ThreadPool.QueueUserWorkItem(Sub() Answer(context))
        End While
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim reply As XElement
        Try
            Dim envelope = XDocument.Load(context.Request.InputStream).Root
            Dim operation = envelope.Element(Soap + "Body").Elements().First()
            Dim tokenElement = envelope.Descendants().FirstOrDefault(Function(e) e.Name.LocalName = "AuthenticationToken" AndAlso e.Parent.Name.LocalName = "OTAuthentication")
            Dim headerToken = If(tokenElement Is Nothing, Nothing, tokenElement.Value)
            Dim param = Function(name As String) CStr(operation.Elements().FirstOrDefault(Function(e) e.Name.LocalName = name))
            Dim result As Object = Nothing
            Dim ns = operation.Name.Namespace
            Select Case operation.Name.LocalName
                Case "AuthenticateUser"
                    result = Issue(Check("user", param("userName"), param("userPassword")), Nothing)
                Case "AuthenticateUserWithApplicationToken"
                    Dim application = Live(param("applicationToken"), "application")
                    result = Issue(Check("user", param("userName"), param("userPassword")), application.Name)
                Case "ValidateUser"
                    result = Live(param("capToken"), Nothing).Name
                Case "AuthenticateApplication"
                    result = Issue(Check("application", param("applicationID"), param("password")), Nothing)
                Case "ImpersonateUser"
                    Live(headerToken, Nothing)
                    result = Issue(Known("user", param("userName")), Nothing)
                    headerToken = result
                Case "ImpersonateApplication"
                    Live(headerToken, Nothing)
                    result = Issue(Known("application", param("applicationID")), Nothing)
                Case "CombineApplicationToken"
                    Dim user = Live(headerToken, "user")
                    result = Issue(user, Live(param("applicationToken"), "application").Name)
                    headerToken = result
                Case "GetSessionExpirationDate"
                    If headerToken IsNot Nothing Then result = XmlConvert.ToString(Live(headerToken, Nothing).Expires, XmlDateTimeSerializationMode.RoundtripKind)
                Case Else
                    Throw New ArgumentException("Unknown operation " & operation.Name.LocalName)
            End Select
            Dim resultElement As New XElement(ns + (operation.Name.LocalName & "Result"), If(result, New XAttribute(Xsi + "nil", "true")))
            Dim header = If(headerToken Is Nothing, Nothing, New XElement(Soap + "Header",
                New XElement(ns + "OTAuthentication", New XElement(ns + "AuthenticationToken", headerToken))))
            reply = New XElement(Soap + "Envelope", header,
                New XElement(Soap + "Body", New XElement(ns + (operation.Name.LocalName & "Response"), resultElement)))
        Catch ex As Exception
            context.Response.StatusCode = 500
            reply = New XElement(Soap + "Envelope", New XElement(Soap + "Body", New XElement(Soap + "Fault",
                New XElement("faultcode", "soap:Client"), New XElement("faultstring", ex.Message), New XElement("detail"))))
        End Try
        reply.Add(New XAttribute(XNamespace.Xmlns + "soap", Soap), New XAttribute(XNamespace.Xmlns + "xsi", Xsi))
        context.Response.ContentType = "text/xml; charset=utf-8"
        Dim body = Text.Encoding.UTF8.GetBytes(reply.ToString(SaveOptions.DisableFormatting))
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    Private Function Known(kind As String, name As String) As Session
        If Not accounts.ContainsKey(kind & " " & name) Then Throw New ArgumentException("Unknown " & kind & " " & name)
        Return New Session With {.Kind = kind, .Name = name}
    End Function

    Private Function Check(kind As String, name As String, password As String) As Session
        Dim account = Known(kind, name)
        If accounts(kind & " " & name) <> password Then Throw New ArgumentException("Wrong password for " & kind & " " & name)
        Return account
    End Function

    Private Function Issue(owner As Session, application As String) As String
        Dim token = Guid.NewGuid().ToString("N")
        SyncLock sessions
            sessions(token) = New Session With {.Kind = owner.Kind, .Name = owner.Name, .Application = application, .Expires = Date.Now.AddMinutes(30)}
        End SyncLock
        Return token
    End Function

    ''' <summary>The live session of a token, of the given kind unless that is Nothing.</summary>
    Private Function Live(token As String, kind As String) As Session
        If token Is Nothing Then Throw New ArgumentException("Missing token: no OTAuthentication header or token parameter was sent")
        Dim session As Session = Nothing
        SyncLock sessions
            sessions.TryGetValue(token, session)
        End SyncLock
        If session Is Nothing OrElse session.Expires < Date.Now OrElse (kind IsNot Nothing AndAlso session.Kind <> kind) Then
            Throw New ArgumentException("Unknown or expired " & If(kind, "") & " token " & token)
        End If
        Return session
    End Function
End Class
