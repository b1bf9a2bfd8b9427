Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' FenleTix Setup as the program builds it, with the stand-ins of stubs/ beside it: the registry
''' lives in a folder of its own and the stand-ins log their runs to a file.
''' </summary>
Public Class MainFormTests
    ''' <summary>
    ''' Every file the tests touch lives under this one temporary folder, which the shared
    ''' constructor wipes and creates anew once per test run.
    ''' </summary>
    Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath, "WelreRo.Tests")
    Shared ReadOnly Log As String = Path.Combine(Root, "stubs.log")
    Shared ReadOnly PluginDir As String = Path.Combine(Root, "pf", "AviSynth 2.5", "plugins")
    ''' <summary>
    ''' The registry key where setup registers the XviD codec; SetupRunsEveryStepAndSucceeds checks
    ''' its VIDC.YV12 value.
    ''' </summary>
    Const Drivers32 = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Drivers32"

    ''' <summary>
    ''' Runs once before the first test, and processes that setup starts inherit these variables.
    ''' MONO_REGISTRY_PATH moves Mono's registry, Registry.LocalMachine included, into a folder
    ''' under Root. PROGRAMFILES puts the AviSynth plugins folder under Root. PATH is prepended with
    ''' the test assembly's folder, so a regsvr32 that writes to the log is found there first.
    ''' </summary>
    Shared Sub New()
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(Root)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Root, "registry"))
        Environment.SetEnvironmentVariable("PROGRAMFILES", Path.Combine(Root, "pf"))
        Environment.SetEnvironmentVariable("STUBS_LOG", Log)
        Environment.SetEnvironmentVariable("PATH", Application.StartupPath & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no log, no AviSynth or
    ''' Drivers32 keys and no plugins folder. The False argument keeps DeleteSubKeyTree from
    ''' throwing when a key is already gone.
    ''' </summary>
    Sub New()
        File.Delete(Log)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\AviSynth", False)
        Registry.LocalMachine.DeleteSubKeyTree(Drivers32, False)
        If Directory.Exists(PluginDir) Then Directory.Delete(PluginDir, True)
        ' All tests share one process environment, so an exit code set by an earlier test would
        ' otherwise make a later test's installer fail too.
        For Each name In {"AviSynth", "MKVToolnix", "XviD", "Haali"}
            Environment.SetEnvironmentVariable("STUB_EXIT_" & name, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' The answerer is made before the form so that its timer belongs to this thread and ticks
    ''' inside the modal loop of each message box that setup shows. Answers are used in order, then
    ''' OK. The answerer is returned after disposal so the test can read its Messages.
    ''' </summary>
    Private Function RunSetup(ParamArray answers() As String) As DialogAnswerer
        Dim answerer As New DialogAnswerer(answers)
        Using form As New WelreRo.MainForm
            form.Show()
            form.bExecute.PerformClick()
        End Using
        answerer.Dispose()
        Return answerer
    End Function

    ''' <summary>
    ''' Returns an empty array when no stub program ran, because each test starts by deleting the
    ''' log.
    ''' </summary>
    Private Function LogLines() As String()
        Return If(File.Exists(Log), File.ReadAllLines(Log), {})
    End Function

    <Fact>
    Sub StartListsTheFiveComponents()
        Using form As New WelreRo.MainForm
            ' Each item reads as name|version; the plugins row has an empty version.
            Assert.Equal({"AviSynth|2.5.8", "AviSynth plugins|", "MKVToolnix|2.9.5", "XviD|1.2.2", "Haali Media Splitter|09-01-11"},
                form.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text))
            ' The third column must hold a description for every component.
            Assert.All(form.lv.Items.Cast(Of ListViewItem), Sub(i) Assert.NotEmpty(i.SubItems(2).Text))
            ' The list's width follows the font's scaling; the columns take 20, 10 and 69 % of it.
            Dim width = form.lv.Width
            ' CInt rounds, so a width of 500 gives 100, 50 and 345.
            Assert.Equal({CInt(width * 0.2), CInt(width * 0.1), CInt(width * 0.69)}, form.lv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Width))
        End Using
    End Sub

    <Fact>
    Sub SetupRunsEveryStepAndSucceeds()
        ' With no answers given, every message box gets OK.
        Dim answerer = RunSetup()

        Assert.True(File.Exists(Path.Combine(PluginDir, "VSFilter.dll")))
        Using key = Registry.LocalMachine.OpenSubKey(Drivers32)
            Assert.EndsWith("xvidvfw.dll", CStr(key.GetValue("VIDC.YV12")))
        End Using
        ' regsvr32 is started without waiting.
        Dim waited = 0
        ' Polls for up to 100 × 50 ms, which is 5 seconds, until all five runs are logged.
        While LogLines.Length < 5 AndAlso waited < 100
            Threading.Thread.Sleep(50)
            waited += 1
        End While
        Assert.Equal({"AviSynth", "regsvr32 /s " & Path.Combine(PluginDir, "VSFilter.dll"), "MKVToolnix", "XviD", "Haali"}, LogLines)
        ' Assert.Single also proves that the success box was the only message shown.
        Assert.StartsWith("FenleTix setup succeeded!", Assert.Single(answerer.Messages))
    End Sub

    <Fact>
    Sub FailedInstallerAnsweredNoAbortsSetup()
        ' The MKVToolnix stub exits with 2, so setup asks whether to go on; "No" turns that into
        ' the abort error.
        Environment.SetEnvironmentVariable("STUB_EXIT_MKVToolnix", "2")
        Dim answerer = RunSetup("No")

        Assert.Equal({"MKVToolnix setup failed with exit code 2, continue FenleTix setup?",
                      "FenleTix setup failed with the following error: " & vbCrLf & vbCrLf & "Setup aborted by user."}, answerer.Messages)
        ' XviD and Haali never ran. The regsvr32 line is filtered out because that process is
        ' started without waiting, so it may or may not have logged yet.
        Assert.Equal({"AviSynth", "MKVToolnix"}, LogLines.Where(Function(l) Not l.StartsWith("regsvr32")))
    End Sub

    <Fact>
    Sub FailedInstallerAnsweredYesGoesOn()
        Environment.SetEnvironmentVariable("STUB_EXIT_Haali", "1")
        Dim answerer = RunSetup("Yes")

        ' The messages are the failure question, then the success box.
        Assert.Equal(2, answerer.Messages.Count)
        Assert.StartsWith("FenleTix setup succeeded!", answerer.Messages(1))
        Assert.Contains("Haali", LogLines)
    End Sub

    <Fact>
    Sub MissingPluginFolderFailsSetup()
        ' The AviSynth stand-in fails and installs nothing, so the key names a folder that is gone.
        Using key = Registry.LocalMachine.CreateSubKey("SOFTWARE\AviSynth")
            ' The key names the plugins folder that the constructor deleted.
            key.SetValue("plugindir2_5", PluginDir)
        End Using
        Environment.SetEnvironmentVariable("STUB_EXIT_AviSynth", "1")
        ' "Yes" answers the AviSynth failure question, so setup goes on and then fails at the
        ' plugin lookup.
        Dim answerer = RunSetup("Yes")

        Assert.Equal("FenleTix setup failed with the following error: " & vbCrLf & vbCrLf & "Failed to locate the AviSynth plugins directory.", answerer.Messages.Last)
        ' That error ends setup before regsvr32 and the other installers run.
        Assert.Equal({"AviSynth"}, LogLines)
    End Sub
End Class
