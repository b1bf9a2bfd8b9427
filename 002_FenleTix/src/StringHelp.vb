Namespace FenleTix
Public Class StringHelp
    Public Shared Function ReadFile(path As String) As String
        ' Disposing the reader also closes the opened file stream.
        Using f As New IO.StreamReader(IO.File.OpenRead(path))
            ' Encoding follows any byte order mark, otherwise UTF-8.
            Return f.ReadToEnd
        End Using
    End Function

    ''' <summary>
    ''' The lines of a text; blank lines are left out.
    ''' </summary>
    Public Shared Function SplitLines(value As String) As String()
        Return value.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.None).Where(Function(i) i.Trim <> "").ToArray
    End Function

    ''' <summary>
    ''' Makes every line break a CRLF.
    ''' </summary>
    Public Shared Function FixBreak(value As String) As String
        Return value.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
    End Function
End Class
End Namespace
