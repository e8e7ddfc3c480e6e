Imports System.ServiceModel

''' <summary>
''' These tests call the running service and rely on its data: login mjones with password
''' client-pass, business 101, rep 11 and client 501.
''' </summary>
Public Class ClientFilesTests
    Private ReadOnly Files As New ClientFiles()

    ''' <summary>A new file in the temp folder with content of its own, so no earlier run's upload can pass for it.</summary>
    Private Shared Function NewFile(ByVal content As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "pelnono-" & Guid.NewGuid().ToString("N") & ".txt")
        ' Empty content gets no GUID, so the empty-file test really gets a 0-byte file; any other
        ' content gets one, so its bytes differ on every run.
        File.WriteAllText(path, content & If(content = "", "", Guid.NewGuid().ToString()))
        Return path
    End Function

    Private Shared Function ReadAll(ByVal stream As Stream) As Byte()
        Using copy As New MemoryStream()
            stream.CopyTo(copy)
            ' The source stream is disposed here, so a caller passes in a downloaded stream and
            ' does not close it itself.
            stream.Dispose()
            Return copy.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub GetClientListHandsTheRepsClientsBackAsARecordsetOnItsFirstRecord()
        ' Rep 11 of business 101 should have two clients; the recordset should already be on its
        ' first record, where fields are read by name and by ordinal (2 is LastName).
        Dim rs = Files.GetClientList(101, 11)
        Assert.Equal(2, rs.RecordCount)
        Assert.Equal(4, rs.Fields.Count)
        Assert.Equal(New Object() {501, "Mary", "Jones"}, {rs.Fields("cID").Value, rs.Fields("FirstName").Value, rs.Fields(2).Value})
        rs.MoveNext()
        Assert.Equal("Peter", rs.Fields("FirstName").Value)
    End Sub

    <Fact>
    Public Sub StreamedUploadReportsTheServicesOutcome()
        Dim path = NewFile("streamed upload ")
        Dim uploadError As Boolean = True, message As String = Nothing
        Assert.True(Files.UploadDataFile("mjones", "client-pass", 101, 11, 501, "501", "Mary Jones", path, uploadError, message))
        Assert.False(uploadError)
        Assert.Equal("The file " & IO.Path.GetFileName(path) & " is stored.", message)

        ' This is the same file with a wrong customer password; the method still returns True, so
        ' only uploadError and message show that the service refused it.
        Assert.True(Files.UploadDataFile("mjones", "wrong", 101, 11, 501, "501", "Mary Jones", path, uploadError, message))
        Assert.True(uploadError)
        Assert.Equal("The customer's login is not valid.", message)
    End Sub

    <Fact>
    Public Sub StreamedUploadSendsNoEmptyFileAndLetsAMissingFileThrow()
        Dim path = NewFile("")
        ' The out values are preset so the test can show that an empty file leaves them unchanged;
        ' the download fault that follows shows nothing was stored.
        Dim uploadError As Boolean = True, message As String = "untouched"
        Assert.True(Files.UploadDataFile("mjones", "client-pass", 101, 11, 501, "501", "Mary Jones", path, uploadError, message))
        Assert.Equal(New Object() {True, "untouched"}, {uploadError, message})
        Dim client As New JALRARENWebSpaceFileTransferClient()
        Assert.Throws(Of FaultException)(Function() client.DownloadFile(New DownloadRequest(IO.Path.GetFileName(path))))
        client.Abort()

        ' A missing file throws FileNotFoundException out of UploadDataFile instead of being
        ' reported through uploadError.
        Assert.Throws(Of FileNotFoundException)(Function() Files.UploadDataFile("mjones", "client-pass", 101, 11, 501, "501", "Mary Jones", path & ".missing", uploadError, message))
    End Sub

    <Fact>
    Public Sub BufferedUploadReturnsTrueAndTheServiceStoresTheFilesBytes()
        Dim path = NewFile("buffered upload ")
        Dim uploadError As Boolean, message As String = Nothing
        Assert.True(Files.UploadDataFileOLD("mjones", "client-pass", 101, 11, 501, "501", "Mary Jones", path, uploadError, message))
        Assert.False(uploadError)
        Dim client As New JALRARENWebSpaceFileTransferClient()
        ' The bytes downloaded must equal the file's bytes exactly, which shows the buffered
        ' upload stored the whole file.
        Assert.Equal(File.ReadAllBytes(path), ReadAll(client.DownloadFile(New DownloadRequest(IO.Path.GetFileName(path))).FileByteStream))
        client.Close()
    End Sub

    <Fact>
    Public Sub DownloadGivesTheStoredFileBackWithItsUploadHeaders()
        Dim path = NewFile("download ")
        ' The AuthorID "A-7" differs from every numeric ID, so the headers checked below cannot be
        ' mistaken for one another; the outcome is not checked here.
        Files.UploadDataFile("mjones", "client-pass", 101, 11, 501, "A-7", "Mary Jones", path, False, Nothing)
        Dim client As New JALRARENWebSpaceFileTransferClient()
        Dim name = IO.Path.GetFileName(path), authorID As String = Nothing, bizID, clientID, repID As Integer, length As Long, stream As Stream = Nothing
        Dim author = client.DownloadFile(name, authorID, bizID, clientID, Nothing, Nothing, Nothing, Nothing, length, Nothing, repID, Nothing, stream)
        ' Length comes back as the size of the file that was uploaded.
        Assert.Equal(New Object() {"Mary Jones", "A-7", 101, 501, 11, New FileInfo(path).Length}, {author, authorID, bizID, clientID, repID, length})
        Assert.Equal(File.ReadAllBytes(path), ReadAll(stream))
        client.Close()
    End Sub
End Class
