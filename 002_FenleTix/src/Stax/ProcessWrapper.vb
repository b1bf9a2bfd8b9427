Namespace Stax
''' <summary>
''' Runs one command line as a process: the program first, in quotes where it holds spaces, then
''' its arguments.
''' </summary>
Public Class ProcessWrapper
    Property CommandLine As String
    Property Wait As Boolean

    Sub Start()
        Dim line = CommandLine.Trim
        Dim split = If(line.StartsWith(""""), line.IndexOf(""""c, 1) + 1, line.IndexOf(" "c))
        If split <= 0 Then split = line.Length

        Using proc As New Process
            proc.StartInfo.FileName = line.Substring(0, split).Trim(""""c)
            proc.StartInfo.Arguments = line.Substring(split).Trim
            proc.StartInfo.UseShellExecute = False
            proc.Start()
            If Wait Then proc.WaitForExit()
        End Using
    End Sub
End Class
End Namespace
