' Stand-in back end, not the real service: the webspace service that the ASMX client
' JALRARENWebspaceFunctions calls. Each operation has that client's namespace and SOAPAction, and
' XmlSerializerFormat on itself, which Mono needs to answer it.
<ServiceContract([Namespace]:=WebspaceService.Ns)>
Public Interface IWebspace
    <OperationContract(Action:=WebspaceService.Ns & "SubmitDemoData"), XmlSerializerFormat>
    Function SubmitDemoData(ByVal Username As String, ByVal Password As String, ByVal DemoRequestData As JALRARENWebSpaceDemoRequestData) As JALRARENWebSpaceDemoRequestResponse

    <OperationContract(Action:=WebspaceService.Ns & "ActivateDemo"), XmlSerializerFormat>
    Function ActivateDemo(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal PassCode As String, ByVal Email As String) As JALRARENWebSpaceDemoRequestResponse

    <OperationContract(Action:=WebspaceService.Ns & "DownloadActivationDetails"), XmlSerializerFormat>
    Function DownloadActivationDetails(ByVal Username As String, ByVal Password As String, ByVal bizID As String) As JALRARENWebSpaceActivationDetails

    <OperationContract(Action:=WebspaceService.Ns & "ActivateFullAccount"), XmlSerializerFormat>
    Function ActivateFullAccount(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData) As JALRARENWebSpaceOrderResponse

    <OperationContract(Action:=WebspaceService.Ns & "ActivateFullAccountNEW"), XmlSerializerFormat>
    Function ActivateFullAccountNEW(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData) As JALRARENWebSpaceOrderResponse

    <OperationContract(Action:=WebspaceService.Ns & "IsLoginIDInUse"), XmlSerializerFormat>
    Function IsLoginIDInUse(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal Email As String, ByVal DoEmailCheck As Boolean) As Integer

    <OperationContract(Action:=WebspaceService.Ns & "DownloadAccountDetails"), XmlSerializerFormat>
    Function DownloadAccountDetails(ByVal Username As String, ByVal Password As String, ByVal bizID As String) As JALRARENWebSpaceAccountDetails

    <OperationContract(Action:=WebspaceService.Ns & "UpdateAccountDetails"), XmlSerializerFormat>
    Function UpdateAccountDetails(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal AccountDetailsData As JALRARENWebSpaceAccountDetails) As Boolean

    <OperationContract(Action:=WebspaceService.Ns & "CheckESafeFileLogin"), XmlSerializerFormat>
    Function CheckESafeFileLogin(ByVal Username As String, ByVal Password As String, ByVal CompanyLoginID As String, ByVal CustUsername As String, ByVal CustPassword As String) As CDXESafeFileWebSpaceLogin

    <OperationContract(Action:=WebspaceService.Ns & "GetClientList"), XmlSerializerFormat>
    Function GetClientList(ByVal Username As String, ByVal Password As String, ByVal BizID As String, ByVal rID As Integer) As DataTable

    <OperationContract(Action:=WebspaceService.Ns & "UploadClientFile"), XmlSerializerFormat>
    Function UploadClientFile(ByVal Username As String, ByVal Password As String, ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FileName As String, ByVal FileType As String, ByVal FileSize As UInteger, ByVal FileBLOB() As Byte, ByVal ContentType As String) As CDXESafeFileUploadResponse
End Interface

Public Class WebspaceService
    Implements IWebspace

    Public Const Ns As String = "http://webspace.example/JALRARENWebServices/JALRARENWebspace/"

    ''' <summary>Trial, licence and purchase calls are always refused, whatever is sent.</summary>
    Private Shared Function Refused() As FaultException
        Return New FaultException("Trial, licence and purchase requests are refused.")
    End Function

    Public Function SubmitDemoData(ByVal Username As String, ByVal Password As String, ByVal DemoRequestData As JALRARENWebSpaceDemoRequestData) As JALRARENWebSpaceDemoRequestResponse Implements IWebspace.SubmitDemoData
        Throw Refused()
    End Function

    Public Function ActivateDemo(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal PassCode As String, ByVal Email As String) As JALRARENWebSpaceDemoRequestResponse Implements IWebspace.ActivateDemo
        Throw Refused()
    End Function

    Public Function DownloadActivationDetails(ByVal Username As String, ByVal Password As String, ByVal bizID As String) As JALRARENWebSpaceActivationDetails Implements IWebspace.DownloadActivationDetails
        Throw Refused()
    End Function

    Public Function ActivateFullAccount(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData) As JALRARENWebSpaceOrderResponse Implements IWebspace.ActivateFullAccount
        Throw Refused()
    End Function

    Public Function ActivateFullAccountNEW(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal OrderData As JALRARENWebSpaceOrderData) As JALRARENWebSpaceOrderResponse Implements IWebspace.ActivateFullAccountNEW
        Throw Refused()
    End Function

    ''' <summary>How many users have that login ID or, when DoEmailCheck is True, that e-mail.</summary>
    Public Function IsLoginIDInUse(ByVal Username As String, ByVal Password As String, ByVal LoginID As String, ByVal Email As String, ByVal DoEmailCheck As Boolean) As Integer Implements IWebspace.IsLoginIDInUse
        CheckServiceAccount(Username, Password)
        Return Users().Count(Function(u) u.@LoginID = LoginID OrElse (DoEmailCheck AndAlso u.@Email = Email))
    End Function

    Public Function DownloadAccountDetails(ByVal Username As String, ByVal Password As String, ByVal bizID As String) As JALRARENWebSpaceAccountDetails Implements IWebspace.DownloadAccountDetails
        CheckServiceAccount(Username, Password)
        If Business("BizID", bizID) Is Nothing Then Throw New FaultException("No business has the ID " & bizID & ".")
        Return New JALRARENWebSpaceAccountDetails()
    End Function

    Public Function UpdateAccountDetails(ByVal Username As String, ByVal Password As String, ByVal Email As String, ByVal bizID As String, ByVal AccountDetailsData As JALRARENWebSpaceAccountDetails) As Boolean Implements IWebspace.UpdateAccountDetails
        CheckServiceAccount(Username, Password)
        Return Business("BizID", bizID) IsNot Nothing
    End Function

    Public Function CheckESafeFileLogin(ByVal Username As String, ByVal Password As String, ByVal CompanyLoginID As String, ByVal CustUsername As String, ByVal CustPassword As String) As CDXESafeFileWebSpaceLogin Implements IWebspace.CheckESafeFileLogin
        CheckServiceAccount(Username, Password)
        Dim biz = Business("CompanyLoginID", CompanyLoginID)
        Dim user = FindUser(biz, CustUsername, CustPassword)
        If user Is Nothing Then
            Return New CDXESafeFileWebSpaceLogin With {.LoginError = True, .LoginErrorReason = "The company, login or password is not valid."}
        End If
        Return New CDXESafeFileWebSpaceLogin With {.UserType = [Enum].Parse(GetType(JALRARENUserTypes), user.@Type), .BizID = biz.@BizID,
            .cID = user.@cID, .rID = user.@rID, .FirstName = user.@FirstName, .LastName = user.@LastName}
    End Function

    ''' <summary>The clients of that business whose rep is rID.</summary>
    Public Function GetClientList(ByVal Username As String, ByVal Password As String, ByVal BizID As String, ByVal rID As Integer) As DataTable Implements IWebspace.GetClientList
        CheckServiceAccount(Username, Password)
        Dim table As New DataTable("Clients")
        table.Columns.Add("cID", GetType(Integer))
        table.Columns.Add("FirstName")
        table.Columns.Add("LastName")
        table.Columns.Add("Email")
        For Each u In Users().Where(Function(c) c.@Type = "Client" AndAlso c.Parent.@BizID = BizID AndAlso c.@rID = CStr(rID))
            table.Rows.Add(u.@cID, u.@FirstName, u.@LastName, u.@Email)
        Next
        Return table
    End Function

    Public Function UploadClientFile(ByVal Username As String, ByVal Password As String, ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FileName As String, ByVal FileType As String, ByVal FileSize As UInteger, ByVal FileBLOB() As Byte, ByVal ContentType As String) As CDXESafeFileUploadResponse Implements IWebspace.UploadClientFile
        CheckServiceAccount(Username, Password)
        Dim reply = Upload(New RemoteFileInfo(Author, AuthorID, BizID, ClientID, ContentType, CustPassword, CustUsername, FileName, FileType, FileSize, Password, RepID, Username, New MemoryStream(FileBLOB)))
        Return New CDXESafeFileUploadResponse With {.UploadError = reply.UploadError, .UploadErrorMessage = reply.ErrorMessage}
    End Function
End Class
