Imports System.Drawing.Drawing2D
Imports FenleTix.UI

Namespace FenleTix
''' <summary>
''' Main application window, built on FormBase.
''' </summary>
Public Class MainForm
    Inherits FormBase

    ''' <summary>
    ''' Shows a local help file in the program's help window, as text.
    ''' </summary>
    Sub OpenHelpURL(url As String)
        Dim f As New HelpForm
        f.Doc.WriteStart(IO.Path.GetFileName(url))
        f.Doc.WriteP(StringHelp.ReadFile(url))
        f.Show()
    End Sub
End Class
End Namespace
