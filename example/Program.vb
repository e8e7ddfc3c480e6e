' The library's caller: signs in, lists the rep's clients, uploads a file both ways and downloads it.
' Usage: mono Example.exe COMPANY LOGIN PASSWORD FILE
Module Program
    Function Main(ByVal args() As String) As Integer
        ' The arguments are positional; the exit code is 2 for a wrong count, 1 for a refused
        ' sign-in and 0 after the download.
        If args.Length <> 4 Then
            Console.WriteLine("usage: mono Example.exe COMPANY LOGIN PASSWORD FILE")
            Return 2
        End If
        Dim company = args(0), login = args(1), password = args(2), path = args(3)
        Dim files As New ClientFiles()

        ' CheckESafeFileLogin fills these in on a successful sign-in; on a refusal the tests show
        ' it leaves the identity values as they were.
        Dim userType As String = Nothing, bizID, userID, repID As Integer, first As String = Nothing, last As String = Nothing
        Dim loginError As Boolean, reason As String = Nothing
        If Not files.CheckESafeFileLogin(login, password, company, userType, bizID, userID, repID, first, last, loginError, reason) Then
            Console.WriteLine("Sign-in refused: " & reason)
            Return 1
        End If
        Console.WriteLine($"Signed in: {first} {last}, {userType}, BizID {bizID}, UserID {userID}, RepID {repID}")

        Dim rs = files.GetClientList(bizID, repID)
        ' A client files its own documents; staff file them for the first client listed.
        Dim clientID = userID
        ' EOF is checked first because an empty list has no current record to read cID from.
        If userType <> "Client" AndAlso Not rs.EOF Then clientID = rs.Fields("cID").Value
        Console.WriteLine($"Clients of rep {repID}: {rs.RecordCount}")
        ' This loop moves the recordset to EOF, so the client chosen above has to be read before
        ' it.
        Do Until rs.EOF
            Console.WriteLine($"  {rs.Fields("cID").Value}  {rs.Fields("FirstName").Value} {rs.Fields("LastName").Value}")
            rs.MoveNext()
        Loop

        Dim uploadError As Boolean, message As String = Nothing
        files.UploadDataFile(login, password, bizID, repID, clientID, CStr(userID), first & " " & last, path, uploadError, message)
        Console.WriteLine($"Streamed upload: error {uploadError}, {message}")
        ' Both values are reset between the two uploads so that one call's outcome is not shown
        ' for the other; the tests show an empty file leaves both values untouched.
        uploadError = False : message = Nothing
        Dim sent = files.UploadDataFileOLD(login, password, bizID, repID, clientID, CStr(userID), first & " " & last, path, uploadError, message)
        Console.WriteLine($"Buffered upload: sent {sent}, error {uploadError} {message}")

        Dim client As New JALRARENWebSpaceFileTransferClient()
        Dim name = IO.Path.GetFileName(path), length As Long, stream As IO.Stream = Nothing
        ' Only the returned author, the length and the stream are kept; every other header value
        ' is passed as a throwaway Nothing or 0.
        Dim author = client.DownloadFile(name, Nothing, 0, 0, Nothing, Nothing, Nothing, Nothing, length, Nothing, 0, Nothing, stream)
        Dim received As New IO.MemoryStream()
        ' The body is copied before the stream and the client are closed, so received.Length
        ' counts the bytes actually read and can be compared with the length header.
        stream.CopyTo(received)
        stream.Dispose()
        client.Close()
        Console.WriteLine($"Downloaded {name}: author {author}, length {length} bytes, {received.Length} bytes received")
        Return 0
    End Function
End Module
