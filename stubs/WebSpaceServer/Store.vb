' Stand-in back end, not the real webspace service: the data in WebSpaceData.xml and the folder
' where uploaded files are kept, each beside the headers it was uploaded with.
Module Store
    Private ReadOnly Data As XElement = XElement.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebSpaceData.xml"))
    Private ReadOnly UploadFolder As String = Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Uploads")).FullName

    ''' <summary>Faults a call that does not carry the service account.</summary>
    Public Sub CheckServiceAccount(ByVal Username As String, ByVal Password As String)
        Dim account = Data.<ServiceAccount>.Single()
        If Username <> account.@Username OrElse Password <> account.@Password Then
            Throw New FaultException("The service account is not valid.")
        End If
    End Sub

    Public Function Business(ByVal AttributeName As String, ByVal Value As String) As XElement
        Return Data.<Business>.FirstOrDefault(Function(b) b.Attribute(AttributeName).Value = Value)
    End Function

    Public Function Users() As IEnumerable(Of XElement)
        Return Data.<Business>.<User>
    End Function

    ''' <summary>The user of that business with that login and password, or Nothing.</summary>
    Public Function FindUser(ByVal biz As XElement, ByVal LoginID As String, ByVal Password As String) As XElement
        If biz Is Nothing Then Return Nothing
        Return biz.<User>.FirstOrDefault(Function(u) u.@LoginID = LoginID AndAlso u.@Password = Password)
    End Function

    ''' <summary>Stores a file whose customer login is valid in its business; the reply says how it went.</summary>
    Public Function Upload(ByVal info As RemoteFileInfo) As UploadResponse
        If FindUser(Business("BizID", info.BizID), info.CustUsername, info.CustPassword) Is Nothing Then
            Return New UploadResponse("The customer's login is not valid.", Nothing, True)
        End If
        Dim name = Path.GetFileName(info.FileName)
        Using target = File.Create(Path.Combine(UploadFolder, name))
            info.FileByteStream.CopyTo(target)
        End Using
        Dim headers = <Headers Author=<%= info.Author %> AuthorID=<%= info.AuthorID %> BizID=<%= info.BizID %>
                          ClientID=<%= info.ClientID %> ContentType=<%= info.ContentType %> CustUsername=<%= info.CustUsername %>
                          FileType=<%= info.FileType %> Length=<%= info.Length %> RepID=<%= info.RepID %>/>
        headers.Save(Path.Combine(UploadFolder, name & ".headers.xml"))
        Return New UploadResponse("The file " & name & " is stored.", name, False)
    End Function

    ''' <summary>A stored file with the headers it was uploaded with; an unknown name is a fault.</summary>
    Public Function Download(ByVal FileName As String) As RemoteFileInfo
        Dim name = Path.GetFileName(FileName)
        Dim stored = Path.Combine(UploadFolder, name)
        If Not File.Exists(stored) Then Throw New FaultException("No file is stored as " & FileName & ".")
        Dim h = XElement.Load(stored & ".headers.xml")
        Return New RemoteFileInfo With {.Author = h.@Author, .AuthorID = h.@AuthorID, .BizID = h.@BizID, .ClientID = h.@ClientID,
            .ContentType = h.@ContentType, .CustUsername = h.@CustUsername, .FileName = name, .FileType = h.@FileType,
            .Length = h.@Length, .RepID = h.@RepID, .FileByteStream = File.OpenRead(stored)}
    End Function
End Module
