' Each test drives the real Authentication proxy against the stand-in service of stubs/,
' started in-process on 127.0.0.1 on a free port with the accounts below.
Public Class AuthenticationTests
    Implements IDisposable

    ''' <summary>
    ''' The test framework makes a new instance per test, and this service is started in the
    ''' constructor and stopped in Dispose, so each test gets its own listener and sessions.
    ''' </summary>
    Private ReadOnly service As Stubs.AuthenticationService
    ''' <summary>
    ''' The OTAuthenticationValue header stays set on this proxy between calls, so SignIn affects
    ''' every later call in the same test.
    ''' </summary>
    Private ReadOnly client As New Authentication()

    Public Sub New()
        Dim accountsFile = Path.GetTempFileName()
        File.WriteAllLines(accountsFile, {"user carol secret1", "user dave secret2", "application indexer appsecret"})
        Dim url = "http://127.0.0.1:" & FreePort() & "/services/Authentication/"
        service = New Stubs.AuthenticationService(url, accountsFile)
        service.Start()
        client.Url = url
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        service.Stop()
    End Sub

    ''' <summary>
    ''' Binding to port 0 lets the operating system pick a free port, which is read back and
    ''' released.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>
    ''' Gets a token for carol and installs it as the header, so later header-based calls run as
    ''' carol. It also returns the token for calls that take it as a parameter.
    ''' </summary>
    Private Function SignIn() As String
        Dim token = client.AuthenticateUser("carol", "secret1")
        client.OTAuthenticationValue = New OTAuthentication() With {.AuthenticationToken = token}
        Return token
    End Function

    <Fact>
    Public Sub AuthenticateUser_GivesTheUsersToken_AndRejectsAWrongPassword()
        Assert.Equal("carol", client.ValidateUser(client.AuthenticateUser("carol", "secret1")))
        Assert.Throws(Of SoapException)(Function() client.AuthenticateUser("carol", "wrong"))
    End Sub

    <Fact>
    Public Sub AuthenticateUserWithApplicationToken_NeedsALiveApplicationToken()
        Dim applicationToken = client.AuthenticateApplication("indexer", "appsecret")
        Assert.Equal("carol", client.ValidateUser(client.AuthenticateUserWithApplicationToken("carol", "secret1", applicationToken)))
        ' A token the service never issued must give a fault rather than a new token.
        Assert.Throws(Of SoapException)(Function() client.AuthenticateUserWithApplicationToken("carol", "secret1", "dead"))
    End Sub

    <Fact>
    Public Sub ImpersonateUser_ReplacesTheHeaderWithTheNewToken_AndNeedsAHeader()
        SignIn()
        Dim token = client.ImpersonateUser("dave")
        Assert.Equal("dave", client.ValidateUser(token))
        ' After ImpersonateUser, the client's header holds the new token, so the proxy now speaks
        ' as dave.
        Assert.Equal(token, client.OTAuthenticationValue.AuthenticationToken)
        ' Clearing the header must make the same call fail.
        client.OTAuthenticationValue = Nothing
        Assert.Throws(Of SoapException)(Function() client.ImpersonateUser("dave"))
    End Sub

    <Fact>
    Public Sub ImpersonateApplication_AndCombineApplicationToken_AnswerLiveTokensOfTheRightOwner()
        SignIn()
        Dim applicationToken = client.ImpersonateApplication("indexer")
        Assert.Equal("indexer", client.ValidateUser(applicationToken))
        Assert.Equal("carol", client.ValidateUser(client.CombineApplicationToken(applicationToken)))
    End Sub

    <Fact>
    Public Sub GetSessionExpirationDate_IsAheadForALiveSession_AndEmptyWithoutHeader()
        ' Runs before SignIn, so no header is sent and an empty Nullable is expected rather than a
        ' fault.
        Assert.False(client.GetSessionExpirationDate().HasValue)
        SignIn()
        Assert.True(client.GetSessionExpirationDate().Value > Date.Now)
    End Sub

    <Fact>
    Public Sub BeginEndValidateUser_ReturnsThePlainAnswer_AndThrowsFromEnd()
        Dim token = SignIn()
        Assert.Equal("carol", client.EndValidateUser(client.BeginValidateUser(token, Nothing, Nothing)))
        ' Begin must not throw for a bad token; the fault surfaces only when End is called.
        Dim failing = client.BeginValidateUser("dead", Nothing, Nothing)
        Assert.Throws(Of SoapException)(Function() client.EndValidateUser(failing))
    End Sub

    <Fact>
    Public Sub ValidateUserAsync_ReportsResultErrorAndCancellation()
        Dim token = SignIn()
        Dim last As ValidateUserCompletedEventArgs = Nothing
        ' AutoResetEvent resets after each successful wait, so one event marks each of the three
        ' completions in turn.
        Dim signal As New AutoResetEvent(False)
        AddHandler client.ValidateUserCompleted, Sub(sender, e)
                                                     last = e
                                                     signal.Set()
                                                 End Sub
        client.ValidateUserAsync(token, "good")
        Assert.True(signal.WaitOne(10000))
        Assert.Equal("carol", last.Result)
        Assert.Equal("good", last.UserState)

        client.ValidateUserAsync("dead", "bad")
        Assert.True(signal.WaitOne(10000))
        Assert.IsType(Of SoapException)(last.Error)
        Assert.Throws(Of TargetInvocationException)(Function() last.Result)

        ' This listener accepts connections but never answers, so the request stays pending.
        ' CancelAsync with the same user state, here "cancel", can then cancel it.
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        client.Url = "http://127.0.0.1:" & CType(silent.LocalEndpoint, IPEndPoint).Port & "/"
        client.ValidateUserAsync(token, "cancel")
        client.CancelAsync("cancel")
        Assert.True(signal.WaitOne(10000))
        Assert.True(last.Cancelled)
        silent.Stop()
    End Sub
End Class
