Imports System.Drawing.Drawing2D
Imports FenleTix.UI

Namespace FenleTix
''' <summary>
''' Main application window, built on FormBase.
''' </summary>
Public Class MainForm
    Inherits FormBase

    ''' <summary>
    ''' Shows a help file, local or an http(s) URL, in the program's help window, as text.
    ''' </summary>
    Sub OpenHelpURL(url As String)
        Dim f As New HelpForm

        If url Like "http://*" OrElse url Like "https://*" Then
            f.Doc.WriteStart(IO.Path.GetFileName(New Uri(url).LocalPath))

            Using c As New Net.WebClient
                f.Doc.WriteP(c.DownloadString(url))
            End Using
        Else
            f.Doc.WriteStart(IO.Path.GetFileName(url))
            f.Doc.WriteP(StringHelp.ReadFile(url))
        End If

        f.Show()
    End Sub
End Class
End Namespace
