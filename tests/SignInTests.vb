Imports System.Configuration

Public Class SignInTests
    ''' <summary>Points the library's webspace URL at a port where nothing listens, for the one test that needs it.</summary>
    Private Shared ReadOnly Settings As ApplicationSettingsBase =
        GetType(ClientFiles).Assembly.GetType("PelnoNo.My.MySettings").GetProperty("Default").GetValue(Nothing)

    <Fact(DisableParallelization:=True)>
    Public Sub LoginAgainstAServiceThatDoesNotAnswerGivesFalseAndTheMessage()
        Const name = "PelnoNo_JALRARENWebSpaceData_JALRARENWebspaceFunctions"
        Dim url = Settings(name)
        Settings(name) = "http://localhost:1/WebServices/Webspace.asmx"
        Try
            Dim loginError As Boolean, reason As String = Nothing
            Dim ok = New ClientFiles().CheckESafeFileLogin("mjones", "client-pass", "acme", Nothing, 0, 0, 0, Nothing, Nothing, loginError, reason)
            Assert.False(ok)
            Assert.True(loginError)
            Dim thrown = Assert.ThrowsAny(Of Exception)(Function() New JALRARENWebspaceFunctions().CheckESafeFileLogin("administrator", "YOUR_SERVICE_PASSWORD", "acme", "mjones", "client-pass"))
            Assert.Equal(thrown.Message, reason)
        Finally
            Settings(name) = url
        End Try
    End Sub
End Class
