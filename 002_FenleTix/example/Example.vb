Namespace FenleTix
''' <summary>
''' The README's example: opens one of the screens that no screen of the program opens, named by
''' the argument, and does the host's part, no more.
''' </summary>
Module Example
    Sub Main(args As String())
        Application.EnableVisualStyles()
        ' CmdlScriptControl's Help shows its file through the main window.
        g.MainForm = New MainForm

        ' An unknown name matches no case, so the program ends without showing a window.
        Select Case args(0)
            Case "CmdlScriptControl"
                ' Docked to fill the 620 × 150 client area that Host gives it.
                Dim c As New CmdlScriptControl With {.Dock = DockStyle.Fill, .Text = "Command Lines"}
                c.SetCmdlDefaults()
                Host(c, 620, 150)
            Case "OptionsSubtitlesControl"
                Dim c As New OptionsSubtitlesControl With {.Text = "Subtitles"}

                ' The OK and Cancel buttons close the dialog with their DialogResult. Help has
                ' DialogResult.None, so clicking it leaves the dialog open.
                Using f As New UI.DialogBase
                    ' All buttons sit at y 300 and are 24 high, so they end at 324, inside the
                    ' 330-pixel client height.
                    Dim bHelp = NewButton("Help", 292, DialogResult.None)
                    AddHandler bHelp.Click, Sub() c.ShowHelp()
                    f.ClientSize = New Size(379, 330)
                    f.Controls.AddRange({c, NewButton("OK", 130, DialogResult.OK), NewButton("Cancel", 211, DialogResult.Cancel), bHelp})
                    f.ShowDialog()
                End Using

                ' Prints what the page left in the project once the dialog has closed.
                Console.WriteLine("p.AutoVSRip = " & p.AutoVSRip & ", p.AutoSubtitleLanguages = " & String.Join(", ", p.AutoSubtitleLanguages))
            Case "NumEdit"
                Dim n As New UI.NumEdit With {.Location = New Point(10, 10), .Size = New Size(100, 24), .DecimalPlaces = 1, .Minimum = 0, .Maximum = 10}
                ' 0.5 fits the single decimal place; with DecimalPlaces 0 this setter throws
                ' ArgumentException.
                n.Increment = 0.5
                Host(n, 200, 44)
            Case "CommandLineForm"
                Using f As New CommandLineForm
                    f.ShowDialog()
                End Using
            Case "CLIScriptEditorForm"
                Using f As New CLIScriptEditorForm(False)
                    f.ShowDialog()
                End Using
            Case "MacrosEditor"
                ' The grid's "..." button for CommandLine opens MacrosEditor, because of the
                ' Editor attribute on Settings.
                Host(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = New Settings}, 400, 200)
        End Select
    End Sub

    ''' <summary>
    ''' Application.Run blocks until the window closes; the window is titled with the control's type
    ''' name.
    ''' </summary>
    Private Sub Host(c As Control, width As Integer, height As Integer)
        Dim f As New Form With {.ClientSize = New Size(width, height), .Text = c.GetType.Name}
        f.Controls.Add(c)
        Application.Run(f)
    End Sub

    ''' <summary>
    ''' Puts every dialog button on one row at y 300, 75 × 24 in size; only the left edge varies.
    ''' </summary>
    Private Function NewButton(text As String, left As Integer, result As DialogResult) As Button
        Return New Button With {.Text = text, .DialogResult = result, .Bounds = New Rectangle(left, 300, 75, 24)}
    End Function

    Private Class Settings
        <ComponentModel.Editor(GetType(MacrosEditor), GetType(Drawing.Design.UITypeEditor))>
        Property CommandLine As String = "%temp_dir%"
    End Class
End Module
End Namespace
