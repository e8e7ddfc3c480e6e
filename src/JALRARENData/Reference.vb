' Defines the client side of a streamed file transfer service: the ICDXWebSpaceFileTransfer
' contract, three message contracts, and the JALRARENWebSpaceFileTransferClient proxy. An upload
' sends a RemoteFileInfo whose metadata fields travel as message headers and whose only body
' member is the file stream, and gets back an UploadResponse made entirely of headers. A download
' sends a DownloadRequest holding just a file name and receives a RemoteFileInfo in return. The
' client exposes each operation twice. One form takes and returns the message objects directly.
' The other builds the request from separate parameters and spreads the reply back into ByRef
' arguments and the return value. ClientFiles.UploadDataFile uses that flattened upload form.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel

Namespace JALRARENData
    
    ''' <summary>
    ''' Service contract of the streamed file transfer service. Both operations exchange message
    ''' contracts, so the stream is the whole body and everything else travels in headers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="JALRARENData.ICDXWebSpaceFileTransfer")>  _
    Public Interface ICDXWebSpaceFileTransfer
        
        ''' <summary>
        ''' Action and ReplyAction are the SOAP action URIs the service dispatches on, so they must
        ''' match the service's contract exactly or the call is rejected.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDXWebSpaceFileTransfer/UploadFile", ReplyAction:="http://tempuri.org/ICDXWebSpaceFileTransfer/UploadFileResponse")>  _
        Function UploadFile(ByVal request As PelnoNo.JALRARENData.RemoteFileInfo) As PelnoNo.JALRARENData.UploadResponse
        
        ''' <summary>
        ''' The request carries only a file name. The reply reuses RemoteFileInfo, so a downloaded
        ''' file comes back with the same header set an upload sends.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICDXWebSpaceFileTransfer/DownloadFile", ReplyAction:="http://tempuri.org/ICDXWebSpaceFileTransfer/DownloadFileResponse")>  _
        Function DownloadFile(ByVal request As PelnoNo.JALRARENData.DownloadRequest) As PelnoNo.JALRARENData.RemoteFileInfo
    End Interface
    
    ''' <summary>
    ''' IsWrapped wraps the body in a RemoteFileInfo element. Every field except FileByteStream is a
    ''' SOAP header, which keeps the stream as the sole body member, as WCF streamed transfer
    ''' requires.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RemoteFileInfo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class RemoteFileInfo
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Author As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthorID As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public BizID As Integer
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ClientID As Integer
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ContentType As String
        
        ''' <summary>
        ''' The customer's own credentials travel in CustUsername and CustPassword. Username and
        ''' Password hold the service-level account, which ClientFiles fills from its WSUsername and
        ''' WSPassword settings.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public CustPassword As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public CustUsername As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FileName As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FileType As String
        
        ''' <summary>
        ''' The byte count travels as a header alongside the stream. ClientFiles.UploadDataFile sets
        ''' it from FileInfo.Length of the file being streamed.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Length As Long
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Password As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public RepID As Integer
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Username As String
        
        ''' <summary>
        ''' Order 0 places the stream first in the body. Because every other member is a header, it
        ''' is the only body content.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public FileByteStream As System.IO.Stream
        
        ''' <summary>
        ''' Leaves every field at its default value (Nothing or 0); the flattened client overloads
        ''' start from this and set the fields one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name, with no checks. A Nothing stream
        ''' or a wrong Length passes through unchanged.
        ''' </summary>
        Public Sub New(ByVal Author As String, ByVal AuthorID As String, ByVal BizID As Integer, ByVal ClientID As Integer, ByVal ContentType As String, ByVal CustPassword As String, ByVal CustUsername As String, ByVal FileName As String, ByVal FileType As String, ByVal Length As Long, ByVal Password As String, ByVal RepID As Integer, ByVal Username As String, ByVal FileByteStream As System.IO.Stream)
            MyBase.New
            Me.Author = Author
            Me.AuthorID = AuthorID
            Me.BizID = BizID
            Me.ClientID = ClientID
            Me.ContentType = ContentType
            Me.CustPassword = CustPassword
            Me.CustUsername = CustUsername
            Me.FileName = FileName
            Me.FileType = FileType
            Me.Length = Length
            Me.Password = Password
            Me.RepID = RepID
            Me.Username = Username
            Me.FileByteStream = FileByteStream
        End Sub
    End Class
    
    ''' <summary>
    ''' Has no body member, so the reply's wrapper element is empty. A failure is reported through
    ''' the UploadError and ErrorMessage headers rather than as a fault, and FileName carries the
    ''' name the service reports back.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class UploadResponse
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ErrorMessage As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FileName As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public UploadError As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal ErrorMessage As String, ByVal FileName As String, ByVal UploadError As Boolean)
            MyBase.New
            Me.ErrorMessage = ErrorMessage
            Me.FileName = FileName
            Me.UploadError = UploadError
        End Sub
    End Class
    
    ''' <summary>
    ''' Unlike in RemoteFileInfo, FileName here is a body member, not a header.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DownloadRequest", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class DownloadRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public FileName As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal FileName As String)
            MyBase.New
            Me.FileName = FileName
        End Sub
    End Class
    
    ''' <summary>
    ''' Each instance owns one channel created by ClientBase. The parameterless constructor takes
    ''' the endpoint from configuration by the contract's ConfigurationName. A caller should Close
    ''' the instance after a successful call and Abort it after a failure, as ClientFiles does.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class JALRARENWebSpaceFileTransferClient
        Inherits System.ServiceModel.ClientBase(Of PelnoNo.JALRARENData.ICDXWebSpaceFileTransfer)
        Implements PelnoNo.JALRARENData.ICDXWebSpaceFileTransfer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The remaining constructors choose a named endpoint configuration, override its address,
        ''' or supply the binding and address in code without configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Passes the message contract straight to the channel. This is the implementation the
        ''' flattened overload reaches through its interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadFile(ByVal request As PelnoNo.JALRARENData.RemoteFileInfo) As PelnoNo.JALRARENData.UploadResponse Implements PelnoNo.JALRARENData.ICDXWebSpaceFileTransfer.UploadFile
            Return MyBase.Channel.UploadFile(request)
        End Function
        
        ''' <summary>
        ''' Builds a RemoteFileInfo from the parameters and sends it. FileName is overwritten with
        ''' the name in the reply, UploadError receives the reply's flag, and the reply's
        ''' ErrorMessage is the return value. For example, sending "notes.pdf" leaves FileName
        ''' holding whatever name the service returned.
        ''' </summary>
        Public Function UploadFile(ByVal Author As String, ByVal AuthorID As String, ByVal BizID As Integer, ByVal ClientID As Integer, ByVal ContentType As String, ByVal CustPassword As String, ByVal CustUsername As String, ByRef FileName As String, ByVal FileType As String, ByVal Length As Long, ByVal Password As String, ByVal RepID As Integer, ByVal Username As String, ByVal FileByteStream As System.IO.Stream, <System.Runtime.InteropServices.OutAttribute()> ByRef UploadError As Boolean) As String
            Dim inValue As PelnoNo.JALRARENData.RemoteFileInfo = New PelnoNo.JALRARENData.RemoteFileInfo()
            inValue.Author = Author
            inValue.AuthorID = AuthorID
            inValue.BizID = BizID
            inValue.ClientID = ClientID
            inValue.ContentType = ContentType
            inValue.CustPassword = CustPassword
            inValue.CustUsername = CustUsername
            inValue.FileName = FileName
            inValue.FileType = FileType
            inValue.Length = Length
            inValue.Password = Password
            inValue.RepID = RepID
            inValue.Username = Username
            inValue.FileByteStream = FileByteStream
            ' Casting Me to the contract interface routes the call through the interface
            ' implementation above, so both overloads share one channel call.
            Dim retVal As PelnoNo.JALRARENData.UploadResponse = CType(Me,PelnoNo.JALRARENData.ICDXWebSpaceFileTransfer).UploadFile(inValue)
            FileName = retVal.FileName
            UploadError = retVal.UploadError
            Return retVal.ErrorMessage
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DownloadFile(ByVal request As PelnoNo.JALRARENData.DownloadRequest) As PelnoNo.JALRARENData.RemoteFileInfo Implements PelnoNo.JALRARENData.ICDXWebSpaceFileTransfer.DownloadFile
            Return MyBase.Channel.DownloadFile(request)
        End Function
        
        ''' <summary>
        ''' Sends only FileName and fills every other ByRef argument from the reply's headers, with
        ''' the stream taken from its body. FileName is overwritten with the name in the reply, and
        ''' the Author header comes back as the return value.
        ''' </summary>
        Public Function DownloadFile(ByRef FileName As String, <System.Runtime.InteropServices.OutAttribute()> ByRef AuthorID As String, <System.Runtime.InteropServices.OutAttribute()> ByRef BizID As Integer, <System.Runtime.InteropServices.OutAttribute()> ByRef ClientID As Integer, <System.Runtime.InteropServices.OutAttribute()> ByRef ContentType As String, <System.Runtime.InteropServices.OutAttribute()> ByRef CustPassword As String, <System.Runtime.InteropServices.OutAttribute()> ByRef CustUsername As String, <System.Runtime.InteropServices.OutAttribute()> ByRef FileType As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Length As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Password As String, <System.Runtime.InteropServices.OutAttribute()> ByRef RepID As Integer, <System.Runtime.InteropServices.OutAttribute()> ByRef Username As String, <System.Runtime.InteropServices.OutAttribute()> ByRef FileByteStream As System.IO.Stream) As String
            Dim inValue As PelnoNo.JALRARENData.DownloadRequest = New PelnoNo.JALRARENData.DownloadRequest()
            inValue.FileName = FileName
            Dim retVal As PelnoNo.JALRARENData.RemoteFileInfo = CType(Me,PelnoNo.JALRARENData.ICDXWebSpaceFileTransfer).DownloadFile(inValue)
            AuthorID = retVal.AuthorID
            BizID = retVal.BizID
            ClientID = retVal.ClientID
            ContentType = retVal.ContentType
            CustPassword = retVal.CustPassword
            CustUsername = retVal.CustUsername
            FileName = retVal.FileName
            FileType = retVal.FileType
            Length = retVal.Length
            Password = retVal.Password
            RepID = retVal.RepID
            Username = retVal.Username
            FileByteStream = retVal.FileByteStream
            Return retVal.Author
        End Function
    End Class
End Namespace
