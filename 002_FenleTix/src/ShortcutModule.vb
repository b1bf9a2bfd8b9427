Namespace FenleTix
''' <summary>
''' The program's shared state: g the program, s its settings, p the project.
''' </summary>
Public Module ShortcutModule
    Public g As New GlobalClass
    Public s As New ApplicationSettings
    Public p As New Project
End Module

Public Class GlobalClass
    ''' <summary>
    ''' The main window that the start opened.
    ''' </summary>
    Public MainForm As MainForm

    Function SolveMacros(value As String) As String
        Return Stax.Macro.Solve(value)
    End Function
End Class

Public Class ApplicationSettings
    ''' <summary>
    ''' Names that the program remembers, such as the windows whose help was shown once.
    ''' </summary>
    Public StringList As New List(Of String)
End Class

Public Class Project
    Public AutoVSRip As Boolean
    Public AutoSubtitleLanguages As New List(Of Language)
End Class
End Namespace
