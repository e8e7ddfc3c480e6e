' Wraps the web service calls behind a file-upload client: checking a customer or rep login,
' listing a business's clients, and sending a local file to the service. CheckESafeFileLogin
' yields the BizID, UserID and RepID that callers then pass to GetClientList and the upload
' methods. Every call also carries the service-level WSUsername and WSPassword fields.
' UploadDataFile streams the file through StreamWithProgress and the streaming transfer client.
' UploadDataFileOLD instead reads the whole file into a byte array and sends it in one call. Both
' look up the content type with GetMIMEType, which searches the registry's MIME database, and
' report service-side failures through a ByRef error flag and message.
Imports System.IO
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports System.Data
Imports ADODB
Imports PelnoNo.JALRARENWebSpaceData
Imports PelnoNo.JALRARENData

Public Class ClientFiles
    ''' <summary>
    ''' Service-level credentials, read from the settings WSUsername and WSPassword in the program's
    ''' config, sent with every web service call in this class alongside any customer credentials.
    ''' </summary>
    Private WSUsername As String = My.Settings.WSUsername
    Private WSPassword As String = My.Settings.WSPassword
    ''' <summary>
    ''' On success fills the ByRef identity outputs and returns True. A failure reported by the
    ''' service, or any exception, sets LoginError and LoginErrorReason and returns False, leaving
    ''' the other ByRef outputs as the caller passed them.
    ''' </summary>
    Public Function CheckESafeFileLogin(ByVal CustUsername As String, ByVal CustPassword As String, _
                                            ByVal CompanyLoginID As String, _
                                            ByRef UserType As String, ByRef BizID As Integer, ByRef UserID As Integer, ByRef RepID As Integer, _
                                            ByRef FirstName As String, ByRef LastName As String, _
                                            ByRef LoginError As Boolean, ByRef LoginErrorReason As String) As Boolean
        Try
            Dim ws As New JALRARENWebSpaceData.JALRARENWebspaceFunctions
            Dim cls As CDXESafeFileWebSpaceLogin = ws.CheckESafeFileLogin(WSUsername, WSPassword, CompanyLoginID, CustUsername, CustPassword)
            If cls.LoginError Then
                LoginError = True
                LoginErrorReason = cls.LoginErrorReason
                Return False
            End If
            UserType = cls.UserType.ToString()
            BizID = cls.BizID
            ' For a client, UserID is the client's cID and RepID is the client's rep (rID). For
            ' every other user type both UserID and RepID are rID, so a rep is treated as its own
            ' rep.
            If cls.UserType = JALRARENUserTypes.Client Then
                UserID = cls.cID
                RepID = cls.rID
                FirstName = cls.FirstName
                LastName = cls.LastName
            Else
                UserID = cls.rID
                RepID = cls.rID
                FirstName = cls.FirstName
                LastName = cls.LastName
            End If

            ' The error outputs are ByRef and may hold values from an earlier call, so a
            ' successful login clears them explicitly.
            LoginError = False
            LoginErrorReason = ""

            Return True
        Catch ex As Exception
            LoginError = True
            LoginErrorReason = ex.Message
            Return False
        End Try
       
    End Function
    ''' <summary>
    ''' Fetches the business's clients for the given rep as a DataTable and converts it to an ADODB
    ''' Recordset for callers that work with recordsets. There is no Try here, so service errors
    ''' reach the caller as exceptions.
    ''' </summary>
    Public Function GetClientList(ByVal BizID As Integer, ByVal rID As Integer) As Recordset
        Dim ws As New JALRARENWebSpaceData.JALRARENWebspaceFunctions
        Dim dt As DataTable = ws.GetClientList(WSUsername, WSPassword, BizID, rID)
        Return Ds2Rs.Ds2Rs.DataTableToRecordSet(dt)

    End Function
    ''' <summary>
    ''' The FileStream is opened before the Try, so a missing or locked file throws to the caller. A
    ''' zero-length file makes no service call and leaves UploadError untouched. The function
    ''' returns True in every path that completes, so callers must read UploadError and
    ''' UploadErrorMessage for the outcome.
    ''' </summary>
    Public Function UploadDataFile(ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FilePath As String, ByRef UploadError As Boolean, ByRef UploadErrorMessage As String)
        Dim myJALRARENFile As New IO.FileInfo(FilePath)
        Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
        Dim contentType, fName, ext As String

        Try
            fName = IO.Path.GetFileNameWithoutExtension(FilePath)
            ext = IO.Path.GetExtension(FilePath)
            contentType = GetMIMEType(FilePath)
            fName = fName + ext

            If myJALRARENFile.Length <> 0 Then
                ' The progress wrapper is what the transfer client sends as the message body; it
                ' is disposed at End Using, before the Finally disposes fs.
                Using sp As New StreamWithProgress(fs)
                    AddHandler sp.ProgressChanged, AddressOf uploadStreamWithProgress_ProgressChanged
                    Dim client As JALRARENWebSpaceFileTransferClient = Nothing

                    Try
                        client = New JALRARENWebSpaceFileTransferClient()
                        ' The service-level credentials fill the Password and Username headers,
                        ' the customer's fill CustPassword and CustUsername, and FileInfo.Name
                        ' supplies the file name with its extension. The service's UploadError
                        ' flag is copied into UploadError and its error text becomes the return
                        ' value.
                        UploadErrorMessage = client.UploadFile(Author, AuthorID, BizID, ClientID, contentType, CustPassword, CustUsername, myJALRARENFile.Name, ext, myJALRARENFile.Length, WSPassword, RepID, WSUsername, sp, UploadError)
                        client.Close()

                    Catch ex As Exception
                        ' Abort rather than Close on failure, since closing a channel that has
                        ' faulted can itself throw and would hide the original exception.
                        If client IsNot Nothing Then client.Abort()
                        UploadError = True
                        UploadErrorMessage = ex.Message
                    End Try
                End Using

            End If

        Finally
            If (Not fs Is Nothing) Then fs.Dispose()
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Sends the whole file in one UploadClientFile call. Returns True whenever the call completes,
    ''' setting UploadError only when the service reports one (it is never reset to False). Returns
    ''' False on any exception without touching UploadError.
    ''' </summary>
    Public Function UploadDataFileOLD(ByVal CustUsername As String, ByVal CustPassword As String, ByVal BizID As Integer, ByVal RepID As Integer, ByVal ClientID As Integer, ByVal AuthorID As String, ByVal Author As String, ByVal FilePath As String, ByRef UploadError As Boolean, ByRef UploadErrorMessage As String) As Boolean
        Dim fs As FileStream
        Dim ContentType As String
        Dim FileName As String
        Dim Length As UInt32
        Dim FileByteStream() As Byte
        Dim FileType As String

        Try
            fs = New FileStream(FilePath, FileMode.Open, FileAccess.Read)
            Length = CType(fs.Length, UInt32)
            FileName = IO.Path.GetFileNameWithoutExtension(FilePath)
            FileType = IO.Path.GetExtension(FilePath)
            ContentType = GetMIMEType(FilePath)
            FileName = FileName + FileType

            ' ReDim takes the upper bound, so Length - 1 gives exactly Length bytes; for a
            ' 1024-byte file the indices run from 0 to 1023.
            ReDim FileByteStream(Length - 1)
            fs.Read(FileByteStream, 0, CType(Length, Integer))
            fs.Close()

            Using wsc As New JALRARENWebSpaceData.JALRARENWebspaceFunctions
                Dim er As CDXESafeFileUploadResponse = wsc.UploadClientFile(WSUsername, WSPassword, CustUsername, CustPassword, BizID, RepID, ClientID, AuthorID, Author, FileName, FileType, Length, FileByteStream, ContentType)
                If er.UploadError Then
                    UploadError = True
                    UploadErrorMessage = er.UploadErrorMessage
                End If
            End Using
            Return True
        Catch ex As Exception
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function
    ''' <summary>
    ''' ASCIIEncoding turns every character outside the 7-bit range into "?", so non-ASCII text does
    ''' not survive a round trip through these helpers.
    ''' </summary>
    Private Function StrToByteArray(ByVal strData As String) As Byte()
        Dim encoding As New System.Text.ASCIIEncoding()

        Return encoding.GetBytes(strData)
    End Function
    Private Function ByteArrayToString(ByVal ByteData() As Byte) As String
        Dim encoding As New System.Text.ASCIIEncoding()

        Return encoding.GetString(ByteData)
    End Function
    ''' <summary>
    ''' Attached to the upload stream in UploadDataFile. With its body empty, the progress events
    ''' are raised but nothing acts on them.
    ''' </summary>
    Private Sub uploadStreamWithProgress_ProgressChanged(ByVal sender As Object, ByVal e As StreamWithProgress.ProgressChangedEventArgs)
    End Sub
    ''' <summary>
    ''' Lowercases the file's extension, dot included, then walks every subkey of
    ''' HKEY_CLASSES_ROOT\MIME\Database\Content Type and returns the name of the first one whose
    ''' Extension value matches. For example, "Report.PDF" gives ".pdf", which matches a subkey
    ''' whose Extension is ".pdf". If no subkey matches, the result is Nothing.
    ''' </summary>
    Private Function GetMIMEType(ByVal filepath As String) As String
        ' Define the required permission.
        Dim regPermission As New RegistryPermission(RegistryPermissionAccess.Read, "\\HKEY_CLASSES_ROOT")
        Dim rk, sk, key As RegistryKey
        Dim oFI As New IO.FileInfo(filepath)
        Dim strExtension As String = LCase(oFI.Extension)
        Dim subkeyName As String = ""
        Dim outValue As String

        ' Set the root to HKEY_CLASSES_ROOT.
        rk = Registry.ClassesRoot

        'Compute the subkey to find the MIME type.
        sk = rk.OpenSubKey("MIME\Database\Content Type")
        ' Exit For stops at the first match, so when several content types list the same
        ' extension, the one enumerated first wins. Each opened key is closed on both the match
        ' and no-match paths.
        For Each subkeyName In sk.GetSubKeyNames()
            key = rk.OpenSubKey("MIME\Database\Content Type\" + subkeyName)
            If (LCase(key.GetValue("Extension")) = strExtension) Then
                outValue = subkeyName
                key.Close()
                Exit For
            End If
            key.Close()
        Next
        sk.Close()

        Return outValue

    End Function

End Class
