''' <summary>
''' Read-only stream over an open file. It raises ProgressChanged after each read, so a caller can
''' follow an upload while the channel pulls the bytes. The file stays the caller's to dispose.
''' </summary>
Public Class StreamWithProgress
    Inherits IO.Stream

    ''' <summary>
    ''' BytesRead is the running total, not the size of the last read; for example, reads of 4096
    ''' and then 1000 bytes from a 5096-byte file report 4096/5096 and then 5096/5096.
    ''' </summary>
    Public Class ProgressChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property BytesRead As Long
        Public ReadOnly Property Length As Long

        Public Sub New(ByVal BytesRead As Long, ByVal Length As Long)
            Me.BytesRead = BytesRead
            Me.Length = Length
        End Sub
    End Class

    Public Event ProgressChanged As EventHandler(Of ProgressChangedEventArgs)

    Private ReadOnly file As IO.FileStream
    Private totalRead As Long

    Public Sub New(ByVal file As IO.FileStream)
        Me.file = file
    End Sub

    ''' <summary>
    ''' The event is raised on every call, including the call that returns 0 at end of file, so the
    ''' last total is reported twice.
    ''' </summary>
    Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
        Dim n As Integer = file.Read(buffer, offset, count)
        totalRead += n
        RaiseEvent ProgressChanged(Me, New ProgressChangedEventArgs(totalRead, file.Length))
        Return n
    End Function

    Public Overrides ReadOnly Property CanRead As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property CanSeek As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property CanWrite As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Length As Long
        Get
            Return file.Length
        End Get
    End Property

    ''' <summary>
    ''' Position counts only the bytes read through this wrapper, so it matches the file's position
    ''' only if the file was at 0 when it was wrapped.
    ''' </summary>
    Public Overrides Property Position As Long
        Get
            Return totalRead
        End Get
        Set(ByVal value As Long)
            Throw New NotSupportedException()
        End Set
    End Property

    ''' <summary>
    ''' Nothing is ever written, so there is nothing to flush.
    ''' </summary>
    Public Overrides Sub Flush()
    End Sub

    ''' <summary>
    ''' Seeking, resizing and writing all throw, which matches CanSeek and CanWrite being False.
    ''' </summary>
    Public Overrides Function Seek(ByVal offset As Long, ByVal origin As IO.SeekOrigin) As Long
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub SetLength(ByVal value As Long)
        Throw New NotSupportedException()
    End Sub

    Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
        Throw New NotSupportedException()
    End Sub
End Class
