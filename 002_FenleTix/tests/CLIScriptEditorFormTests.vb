Imports FenleTix

Public Class CLIScriptEditorFormTests
    <Fact>
    Sub PreviewSolvesTheMacros()
        Using f As New CLIScriptEditorForm(False)
            ' The preview updates as the text changes and shows the macros solved.
            f.tbCommandline.Text = "x %temp_dir%"
            Assert.Equal("x " & Path.GetTempPath, f.tbPreview.Text)
            ' A replaced solve function applies to the whole line, which the uppercase result
            ' shows.
            f.SolveMacroFunction = Function(i) i.ToUpper
            f.tbCommandline.Text = "y %temp_dir%"
            Assert.Equal("Y %TEMP_DIR%", f.tbPreview.Text)
        End Using
    End Sub

    <Fact>
    Sub ExecuteRunsThePreviewLinesInTurn()
        Dim folder = Path.Combine(Path.GetTempPath, "CLIScriptEditorFormTests")
        ' With the form's name already listed, its first activation opens no help window.
        s.StringList.Add(GetType(CLIScriptEditorForm).FullName)
        Using f As New CLIScriptEditorForm(False)
            f.Show()
            f.tbCommandline.Text = TwoCommandLines(folder)
            f.bExecute.PerformClick()
            ' The second click comes while the lines are still running and is ignored.
            f.bExecute.PerformClick()
            AssertRanInOrder(folder)
            ' Waits for the worker to finish before the form is disposed.
            Pump.Until(Function() Not f.BackgroundWorker.IsBusy)
        End Using
    End Sub

    <Fact>
    Sub FirstActivationShowsTheHelpOnce()
        ' With the list empty, the first activation shows the help.
        s.StringList.Clear()
        Using f As New CLIScriptEditorForm(False)
            f.Show()
            f.Activate()
            Pump.Until(Function() Application.OpenForms.OfType(Of Stax.AppFramework.HelpForm).Any)
            Dim help = TakeHelp()
            Assert.Matches("^Command Line Editor\s+The Command Line/Script Editor", help)
            Assert.Contains("Editing" & vbCrLf & "The first text box", help)
            Assert.Contains("Macros" & vbCrLf & "%startup_dir%" & vbTab & "Folder of the program.", help)
            ' Showing the help records the form's name, so it is shown only once.
            Assert.Equal({GetType(CLIScriptEditorForm).FullName}, s.StringList)
        End Using

        ' True makes the Script Editor variant, titled differently and without the Execute button.
        ' The name recorded above keeps its help from showing.
        Using f As New CLIScriptEditorForm(True)
            f.Show()
            f.Activate()
            Pump.Until(Function() f.ContainsFocus)
            Application.DoEvents()
            Assert.Equal("", TakeHelp)
            Assert.Equal("Script Editor", f.Text)
            Assert.False(f.bExecute.Visible)
        End Using
    End Sub

    <Fact>
    Sub MacrosEditorShowsTheMacrosModallyAndKeepsTheValue()
        Dim editor As New MacrosEditor
        ' EditValue opens MacrosForm modally; the answerer records its title, closes it, and the
        ' value comes back unchanged.
        Using answerer As New DialogAnswerer
            Assert.Equal("x", editor.EditValue(Nothing, Nothing, "x"))
            Assert.Equal({"Macros"}, answerer.Messages)
        End Using
        Assert.Equal(Drawing.Design.UITypeEditorEditStyle.Modal, editor.GetEditStyle(Nothing))
    End Sub
End Class
