Imports System.Configuration

' One test points the library's shared setting where nothing listens, so no test may run beside it.
<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''' <summary>
''' These tests sign in to the service's business acme, as a client, as a staff member, with a wrong
''' password and with no service listening.
''' </summary>
Public Class SignInTests
    ''' <summary>The library's settings, so that one test can point the webspace URL where nothing listens.</summary>
    Private Shared ReadOnly Settings As ApplicationSettingsBase =
        GetType(ClientFiles).Assembly.GetType("PelnoNo.My.MySettings").GetProperty("Default").GetValue(Nothing)

    <Fact>
    Public Sub LoginAgainstAServiceThatDoesNotAnswerGivesFalseAndTheMessage()
        Const name = "PelnoNo_JALRARENWebSpaceData_JALRARENWebspaceFunctions"
        Dim url = Settings(name)
        ' Nothing listens on port 1 of localhost, so the call fails to connect; the Finally
        ' restores the shared setting so that later tests reach the service again.
        Settings(name) = "http://localhost:1/WebServices/Webspace.asmx"
        Try
            Dim loginError As Boolean, reason As String = Nothing
            ' ClientFiles should turn the connection failure into False, with loginError True,
            ' instead of throwing.
            Dim ok = New ClientFiles().CheckESafeFileLogin("mjones", "client-pass", "acme", Nothing, 0, 0, 0, Nothing, Nothing, loginError, reason)
            Assert.False(ok)
            Assert.True(loginError)
            ' The reason must be the message of the exception that the web service proxy itself
            ' throws for the same call.
            Dim thrown = Assert.ThrowsAny(Of Exception)(Function() New JALRARENWebspaceFunctions().CheckESafeFileLogin("administrator", "YOUR_SERVICE_PASSWORD", "acme", "mjones", "client-pass"))
            Assert.Equal(thrown.Message, reason)
        Finally
            Settings(name) = url
        End Try
    End Sub

    <Fact>
    Public Sub AClientGetsItsCIDAsUserIDAndItsRepsRIDAsRepID()
        Dim userType As String = Nothing, bizID, userID, repID As Integer, first As String = Nothing, last As String = Nothing
        Dim loginError As Boolean = True, reason As String = "unset"
        Assert.True(New ClientFiles().CheckESafeFileLogin("mjones", "client-pass", "acme", userType, bizID, userID, repID, first, last, loginError, reason))
        ' A client's userID is its cID (501) and its repID is its rep's rID (11); a successful
        ' sign-in resets loginError to False and the reason from "unset" to an empty string.
        Assert.Equal(New Object() {"Client", 101, 501, 11, "Mary", "Jones", False, ""}, {userType, bizID, userID, repID, first, last, loginError, reason})
    End Sub

    <Fact>
    Public Sub StaffGetTheirRIDAsBothUserIDAndRepID()
        Dim userType As String = Nothing, bizID, userID, repID As Integer, first As String = Nothing, last As String = Nothing
        Dim loginError As Boolean, reason As String = Nothing
        Assert.True(New ClientFiles().CheckESafeFileLogin("lwong", "staff-pass", "acme", userType, bizID, userID, repID, first, last, loginError, reason))
        ' Staff have no cID of their own, so their rID of 12 is given as both userID and repID.
        Assert.Equal(New Object() {"Staff", 101, 12, 12, "Lily", "Wong"}, {userType, bizID, userID, repID, first, last})
    End Sub

    <Fact>
    Public Sub ARefusedLoginGivesFalseAndTheReasonAndLeavesTheIdentityAlone()
        ' These sentinel values show that a refused sign-in writes none of the identity outputs.
        Dim userType As String = "before", bizID As Integer = -1, userID As Integer = -1, repID As Integer = -1
        Dim loginError As Boolean, reason As String = Nothing
        Assert.False(New ClientFiles().CheckESafeFileLogin("mjones", "wrong", "acme", userType, bizID, userID, repID, Nothing, Nothing, loginError, reason))
        Assert.True(loginError)
        Assert.Equal("The company, login or password is not valid.", reason)
        Assert.Equal(New Object() {"before", -1, -1, -1}, {userType, bizID, userID, repID})
    End Sub
End Class
