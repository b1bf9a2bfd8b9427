Namespace FenleTix
Public Class StringHelp
    Public Shared Function ReadFile(path As String) As String
        ' Disposing the reader also closes the opened file stream.
        Using f As New IO.StreamReader(IO.File.OpenRead(path))
            ' Encoding follows any byte order mark, otherwise UTF-8.
            Return f.ReadToEnd
        End Using
    End Function
End Class
End Namespace
