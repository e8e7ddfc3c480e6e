Imports System.Web.Services.Protocols

Public Class WebspaceFunctionsTests
    Private Const User = "administrator", Password = "YOUR_SERVICE_PASSWORD"
    Private ReadOnly Ws As New JALRARENWebspaceFunctions()

    <Fact>
    Public Sub IsLoginIDInUseGivesTheServicesCount()
        Assert.Equal(2, Ws.IsLoginIDInUse(User, Password, "jsmith", "", False))
    End Sub

    <Fact>
    Public Sub AccountDetailsAreReadAndWritten()
        Dim details = Ws.DownloadAccountDetails(User, Password, "101")
        Assert.NotNull(details)
        Assert.True(Ws.UpdateAccountDetails(User, Password, "john.smith@acme.example", "101", details))
    End Sub

    <Fact>
    Public Sub DemoActivationAndOrderCallsAreRefused()
        Dim order As New JALRARENWebSpaceOrderData()
        Assert.ThrowsAny(Of SoapException)(Function() Ws.SubmitDemoData(User, Password, New JALRARENWebSpaceDemoRequestData()))
        Assert.ThrowsAny(Of SoapException)(Function() Ws.ActivateDemo(User, Password, "jsmith", "0000", "john.smith@acme.example"))
        Assert.ThrowsAny(Of SoapException)(Function() Ws.DownloadActivationDetails(User, Password, "101"))
        Assert.ThrowsAny(Of SoapException)(Function() Ws.ActivateFullAccount(User, Password, "john.smith@acme.example", "101", order))
        Assert.ThrowsAny(Of SoapException)(Function() Ws.ActivateFullAccountNEW(User, Password, "john.smith@acme.example", "101", order))
    End Sub

    <Fact(Timeout:=30000)>
    Public Async Function AnAsyncCallsCompletedEventCarriesTheResult() As Task
        Dim done As New TaskCompletionSource(Of CheckESafeFileLoginCompletedEventArgs)()
        AddHandler Ws.CheckESafeFileLoginCompleted, Sub(sender, e) done.SetResult(e)
        Ws.CheckESafeFileLoginAsync(User, Password, "acme", "mjones", "client-pass", "state")
        Dim args = Await done.Task
        Assert.Equal("state", args.UserState)
        Assert.Equal(501, args.Result.cID)
    End Function

    <Fact(Timeout:=30000)>
    Public Async Function AnAsyncCallsCompletedEventCarriesTheError() As Task
        Dim done As New TaskCompletionSource(Of ActivateDemoCompletedEventArgs)()
        AddHandler Ws.ActivateDemoCompleted, Sub(sender, e) done.SetResult(e)
        Ws.ActivateDemoAsync(User, Password, "jsmith", "0000", "john.smith@acme.example")
        Dim args = Await done.Task
        Assert.Equal("Trial, licence and purchase requests are refused.", Assert.IsAssignableFrom(Of SoapException)(args.Error).Message)
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() args.Result)
    End Function
End Class
