Namespace Stax
''' <summary>
''' The program's macros: folders that it knows, written as %name% in command lines, scripts and
''' paths. Each folder ends with a separator.
''' </summary>
Public Class Macro
    Shared Function GetTips() As StringPairList
        Dim ret As New StringPairList
        ret.Add("%startup_dir%", "Folder of the program.")
        ret.Add("%temp_dir%", "Folder for temporary files.")
        Return ret
    End Function

    Shared Function Solve(value As String) As String
        value = value.Replace("%startup_dir%", Application.StartupPath.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar)
        Return value.Replace("%temp_dir%", IO.Path.GetTempPath)
    End Function

    ''' <summary>
    ''' Shows the program's macros and the special ones given.
    ''' </summary>
    Shared Sub ShowHelp(specialMacros As StringPairList)
        Using f As New UI.MacrosForm(specialMacros)
            f.ShowDialog()
        End Using
    End Sub
End Class
End Namespace
