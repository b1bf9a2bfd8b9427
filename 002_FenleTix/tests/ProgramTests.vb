Imports FenleTix

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Pump
    ''' <summary>
    ''' Runs the message loop until the condition holds, for five seconds at the most.
    ''' </summary>
    Sub Until(condition As Func(Of Boolean))
        ' DoEvents lets timers and posted messages run on this thread, and the 20 ms sleep keeps
        ' the loop from spinning. After 5000 ms it returns even if the condition is still false,
        ' so callers must assert afterwards.
        Dim watch = Stopwatch.StartNew
        While Not condition() AndAlso watch.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The text of the help windows that are open; closes them.
    ''' </summary>
    Function TakeHelp() As String
        ' ToArray takes a copy first, because closing a form changes Application.OpenForms while
        ' the loop runs.
        Dim forms = Application.OpenForms.OfType(Of Stax.AppFramework.HelpForm).ToArray
        Dim ret = String.Join("", forms.Select(Function(i) i.Doc.ToString))
        For Each i In forms
            i.Close()
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Two command lines that append to a file in the given folder, the first after a pause.
    ''' </summary>
    Function TwoCommandLines(folder As String) As String
        Directory.CreateDirectory(folder)
        Dim log = Path.Combine(folder, "log")
        ' Deleting the log makes the line count start at zero for each run.
        File.Delete(log)
        ' The two lines are joined by CRLF. Because the first one sleeps 0.3 s, "b" would be
        ' written first if both ran at the same time, so the order a, b shows they ran one after
        ' the other.
        Return $"sh -c ""sleep 0.3; echo a >> {log}""" & vbCrLf & $"sh -c ""echo b >> {log}"""
    End Function

    ''' <summary>
    ''' Waits until both command lines have run, and checks their order.
    ''' </summary>
    Sub AssertRanInOrder(folder As String)
        Dim log = Path.Combine(folder, "log")
        ' Waits until the log has exactly two lines, for at most the five seconds Until allows,
        ' before checking their order.
        Until(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length = 2)
        Assert.Equal({"a", "b"}, File.ReadAllLines(log))
    End Sub
End Module

Public Class ProgramTests
    <Fact>
    Sub StartOpensMainForm()
        Dim app = GetType(MainForm).Assembly.GetType("My.MyApplication")
        Dim shown As Form = Nothing
        ' The timer ticks on the message loop that Main starts. Every 100 ms it looks for a
        ' visible MainForm, and when it finds one it disposes itself and closes the form, which
        ' lets Main return.
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               shown = Application.OpenForms.OfType(Of MainForm).FirstOrDefault(Function(i) i.Visible)
                               If shown IsNot Nothing Then t.Dispose() : shown.Close()
                           End Sub
        ' Main is found by reflection whether it is public or not, and Invoke blocks until the
        ' application's message loop ends.
        app.GetMethod("Main", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Invoke(Nothing, {New String() {}})
        Assert.NotNull(shown)
        Assert.Same(shown, g.MainForm)
    End Sub

    <Fact>
    Sub ResetHighlightWaitsThenResetsTheControl()
        Using f As New CommandLineForm, l As New Label With {.ForeColor = Color.Red}
            l.Font = New Font(l.Font, FontStyle.Bold)
            f.Controls.Add(l)
            f.Show()
            ' ResetHighlight is private and is called by reflection. It returns while the label is
            ' still bold, and the reset comes later, which Pump.Until waits for.
            GetType(CommandLineForm).GetMethod("ResetHighlight", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {l})
            Assert.True(l.Font.Bold)
            Pump.Until(Function() Not l.Font.Bold)
            Assert.False(l.Font.Bold)
            Assert.Equal(Color.Black, l.ForeColor)
        End Using
    End Sub

    <Fact>
    Sub StringHelpReadsSplitsAndFixesBreaks()
        Dim file = Path.GetTempFileName
        ' The file is written once with a byte-order mark and once without, and ReadFile must
        ' return the same text both times.
        IO.File.WriteAllText(file, "Grüße", New Text.UTF8Encoding(True))
        Assert.Equal("Grüße", StringHelp.ReadFile(file))
        IO.File.WriteAllText(file, "Grüße", New Text.UTF8Encoding(False))
        Assert.Equal("Grüße", StringHelp.ReadFile(file))

        ' SplitLines accepts CRLF, LF and CR, and drops empty or whitespace-only lines, so "  "
        ' and the trailing break give nothing. FixBreak turns a lone LF or CR into CRLF.
        Assert.Equal({"a", "b", "c"}, StringHelp.SplitLines("a" & vbCrLf & "b" & vbLf & "  " & vbCr & "c" & vbCrLf))
        Assert.Empty(StringHelp.SplitLines(" " & vbCrLf))
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf & "c", StringHelp.FixBreak("a" & vbLf & "b" & vbCr & "c"))
    End Sub
End Class
