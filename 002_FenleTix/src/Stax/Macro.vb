Namespace Stax
''' <summary>
''' The program's macros: folders that it knows, written as %name% in command lines, scripts and
''' paths. Each folder ends with a separator.
''' </summary>
Public Class Macro
    Private Shared Function GetMacros() As (Name As String, Description As String, Value As String)()
        Return {("%startup_dir%", "Folder of the program.", Application.StartupPath.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar),
                ("%temp_dir%", "Folder for temporary files.", IO.Path.GetTempPath)}
    End Function

    Shared Function GetTips() As StringPairList
        Dim ret As New StringPairList

        For Each i In GetMacros()
            ret.Add(i.Name, i.Description)
        Next

        Return ret
    End Function

    Shared Function Solve(value As String) As String
        For Each i In GetMacros()
            value = value.Replace(i.Name, i.Value)
        Next

        Return value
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
