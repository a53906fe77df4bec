' Signs in, then shows who the token belongs to and when the session expires.
' Usage: mono Example.exe SERVICE_URL USER_NAME PASSWORD
Module Example
    Function Main(args() As String) As Integer
        Dim client As New Authentication()
        client.Url = args(0)
        Try
            Dim token = client.AuthenticateUser(args(1), args(2))
            client.OTAuthenticationValue = New OTAuthentication() With {.AuthenticationToken = token}
            Console.WriteLine("User: " & client.ValidateUser(token))
            Console.WriteLine("Session expires: " & client.GetSessionExpirationDate().ToString())
            Return 0
        Catch ex As SoapException
            Console.WriteLine("Fault: " & ex.Message)
            Return 1
        End Try
    End Function
End Module
