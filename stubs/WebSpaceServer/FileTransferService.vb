' Stand-in back end, not the real service: the streamed file transfer service, on the library's own
' contract and message classes so that the wire matches.
Public Class FileTransferService
    Implements ICDXWebSpaceFileTransfer

    Public Function UploadFile(ByVal request As RemoteFileInfo) As UploadResponse Implements ICDXWebSpaceFileTransfer.UploadFile
        CheckServiceAccount(request.Username, request.Password)
        Return Upload(request)
    End Function

    Public Function DownloadFile(ByVal request As DownloadRequest) As RemoteFileInfo Implements ICDXWebSpaceFileTransfer.DownloadFile
        Return Download(request.FileName)
    End Function
End Class
