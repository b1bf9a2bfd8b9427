Imports FenleTix

''' <summary>
''' xUnit builds a new instance for each test, so every test gets a new Host and Control, and
''' Dispose throws both away.
''' </summary>
Public Class CmdlScriptControlTests
    Implements IDisposable

    ReadOnly Host As New Form
    ReadOnly Control As New CmdlScriptControl

    Sub New()
        Host.Controls.Add(Control)
        ' Showing the host creates the control's window, which the clicks and the worker below
        ' rely on.
        Host.Show()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Host.Dispose()
    End Sub

    <Fact>
    Sub TypingShowsThePreviewWithMacrosSolved()
        Control.tbEdit.Text = "x %temp_dir%"
        Assert.Equal("x " & Path.GetTempPath, Control.tbPreview.Text)
        ' A single line is wrapped.
        Assert.True(Control.tbPreview.WordWrap)

        Control.tbEdit.Text = "%startup_dir%a" & vbLf & "b"
        ' %startup_dir% ends with the directory separator, here "/", so "a" follows it directly.
        Assert.Equal(Application.StartupPath & "/a" & vbLf & "b", Control.tbPreview.Text)
        ' CommandLines gives back the unsolved text with LF line breaks turned into CRLF.
        Assert.Equal("%startup_dir%a" & vbCrLf & "b", Control.CommandLines)

        Control.tbEdit.Text = "a" & vbCrLf & "b"
        ' Two lines turn wrapping off.
        Assert.False(Control.tbPreview.WordWrap)

        ' The special function runs before the program's own macros, so "%temp_dir%" becomes
        ' "special" rather than the temporary folder.
        Control.SpecialMacrosFunction = Function(i) i.Replace("%temp_dir%", "special")
        Control.tbEdit.Text = "x %temp_dir%"
        Assert.Equal("x special", Control.tbPreview.Text)
    End Sub

    <Fact>
    Sub ExecuteRunsEachPreviewLineInTurn()
        Dim folder = Path.Combine(Path.GetTempPath, "CmdlScriptControlTests")
        ' Sets the command line defaults before executing.
        Control.SetCmdlDefaults()
        Control.tbEdit.Text = TwoCommandLines(folder)
        Control.bExecute.PerformClick()
        ' A click while the lines still run is ignored.
        Control.bExecute.PerformClick()
        AssertRanInOrder(folder)
        ' The worker reports its end through the message loop.
        Pump.Until(Function() Not Control.BackgroundWorker.IsBusy)
    End Sub

    <Fact>
    Sub HelpWarnsWithoutAFileElseShowsIt()
        ' Counts ParameterFileTextChanged events.
        Dim raised = 0
        AddHandler Control.ParameterFileTextChanged, Sub() raised += 1
        Using answerer As New DialogAnswerer
            Control.bHelp.PerformClick()
            ' Clicking Help with no help file set shows this warning.
            Assert.Equal({"Please select a help file first."}, answerer.Messages)
        End Using
        ' The warning also leaves the Tools tab selected.
        Assert.Same(Control.tpTools, Control.TabControl.SelectedTab)

        ' The help is shown through the main window, so one must exist.
        g.MainForm = New MainForm
        File.WriteAllText(Path.Combine(Path.GetTempPath, "help.txt"), "--crf quality")
        ' The help file name may contain macros; here it resolves into the temporary folder.
        Control.HelpFile = "%temp_dir%help.txt"
        Control.bHelp.PerformClick()
        Assert.Contains("--crf quality", TakeHelp)
        ' Setting HelpFile raised the event once; the warning click raised none.
        Assert.Equal(1, raised)

        ' A remote URL is downloaded and titled with the file name of its path.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Binding to port 0 lets the system pick a free port, which is released so that the HTTP
        ' listener can take it.
        free.Start()
        Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()

        Using listener As New Net.HttpListener
            listener.Prefixes.Add($"http://localhost:{port}/")
            listener.Start()
            ' The server answers exactly one request, on a background task.
            Threading.Tasks.Task.Run(Sub()
                                         Dim response = listener.GetContext.Response
                                         Dim bytes = Text.Encoding.UTF8.GetBytes("--preset slow")
                                         response.OutputStream.Write(bytes, 0, bytes.Length)
                                         response.Close()
                                     End Sub)
            Control.HelpFile = $"http://localhost:{port}/h.txt"
            Control.bHelp.PerformClick()
            ' The help window is titled h.txt, the file name of the URL's path.
            Assert.Matches("^h\.txt\s+--preset slow", TakeHelp)
        End Using
    End Sub

    <Fact>
    Sub MacrosListsTheProgramsAndTheSpecialOnes()
        ' Special macros are listed after the program's own macros.
        Control.SpecialMacrosHelp = New Stax.StringPairList From {{"%source%", "The source file."}}
        Using answerer As New DialogAnswerer
            ' Checks the list while MacrosForm is still open, then closes it.
            answerer.OnDialog = Sub(f)
                                    Dim items = f.Controls.OfType(Of ListView).Single.Items.Cast(Of ListViewItem)
                                    Assert.Equal({"%startup_dir%", "%temp_dir%", "%source%"}, items.Select(Function(i) i.Text))
                                    f.Close()
                                End Sub
            Control.bMacros.PerformClick()
            ' Messages holds the dialog's title.
            Assert.Equal({"Macros"}, answerer.Messages)
        End Using
    End Sub

    <Fact>
    Sub ScriptDefaultsAndRemoveToolsDropTheirParts()
        Control.SetScriptDefaults()
        ' RemoveTools disposes the Execute button and removes the Tools tab.
        Control.RemoveTools()
        Assert.False(Control.bExecute.Visible)
        Assert.True(Control.bExecute.IsDisposed)
        Assert.DoesNotContain(Control.tpTools, Control.TabControl.TabPages.Cast(Of TabPage))
        ' Without AutoWrap the wrap mode stays as it is.
        Control.tbEdit.Text = "a" & vbCrLf & "b"
        ' With AutoWrap off, two lines leave wrapping on.
        Assert.True(Control.tbPreview.WordWrap)
    End Sub
End Class
