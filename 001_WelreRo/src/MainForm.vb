' Installer front end: the constructor fills a list view with components, and the Execute button
' then installs them one by one in list order. For each row, bExecute_Click picks an action by the
' row's first-column text. Most rows run a bundled installer and pass its exit code to
' HandleExitCode, which can abort by throwing. The plugins row copies files into AviSynth's
' registered plugin folder and registers a DLL. Any exception stops the remaining steps and lands
' in one handler that shows the form again and reports the error.
Imports System.IO
Imports Microsoft.Win32

Public Class MainForm

    Public Const CrLf As String = ControlChars.CrLf

    Sub New()
        InitializeComponent()

        ' Unhandled exceptions on the UI thread appear as a plain error box through Msg instead of
        ' the default exception dialog.
        AddHandler Application.ThreadException, AddressOf ThreadException

        ' The Explorer theme is applied only when the OS major version is 6 or higher.
        If Environment.OSVersion.Version.Major >= 6 Then
            SetWindowTheme(lv.Handle, "explorer", Nothing)
        End If

        ' The fractions add up to 0.99, which leaves a little slack. For example, a 500-pixel list
        ' gets columns of 100, 50 and 345 pixels.
        lv.Columns(0).Width = CInt(lv.Width * 0.2)
        lv.Columns(1).Width = CInt(lv.Width * 0.1)
        lv.Columns(2).Width = CInt(lv.Width * 0.69)

        ' Each name must match a Case label in bExecute_Click exactly, and the order added here is
        ' the install order.
        AddItems("AviSynth", "2.5.8", "Powerful video processing and frameserver scripting language")
        AddItems("AviSynth plugins", "", "Copies the plugins required by FenleTix to the plugin directory")
        AddItems("MKVToolnix", "2.9.5", "Powerful tools to create, alter and inspect Matroska (mkv) files.")
        AddItems("XviD", "1.2.2", "MPEG-4 video codec for the Advanced Simple Profile (ASP)")
        AddItems("Haali Media Splitter", "09-01-11", "DirectShow splitter for MKV and MP4 files.")
    End Sub

    <Runtime.InteropServices.DllImport("uxtheme.dll", CharSet:=Runtime.InteropServices.CharSet.Unicode)> _
    Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
    End Function

    <STAThread()> _
    Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MainForm)
    End Sub

    Function Msg(ByVal message As String, ByVal icon As Windows.Forms.MessageBoxIcon) As DialogResult
        Return MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, icon)
    End Function

    Sub ThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Msg(e.Exception.Message, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' The array order (name, version, description) matches the three columns sized in the
    ''' constructor.
    ''' </summary>
    Sub AddItems(ByVal name As String, ByVal version As String, ByVal description As String)
        lv.Items.Add(New ListViewItem({name, version, description}))
    End Sub

    Private Sub bExecute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bExecute.Click
        ' The form stays hidden for the whole run and is shown again by either the Catch or the
        ' Finally block.
        Me.Hide()

        Dim errorOccured As Boolean

        Try
            For Each i As ListViewItem In lv.Items
                ' A row whose text matches no Case is skipped without any message.
                Select Case i.Text
                    Case "AviSynth"
                        Using proc As New Process
                            proc.StartInfo.FileName = Path.Combine(Application.StartupPath, "Avisynth 2.5.8.exe")
                            proc.Start()
                            ' WaitForExit blocks until the installer closes, so installers never
                            ' overlap. It also means AviSynth is installed before the plugins step
                            ' reads its registry key.
                            proc.WaitForExit()

                            HandleExitCode(i.Text, proc.ExitCode)
                        End Using
                    Case "AviSynth plugins"
                        Dim pluginDir As String = Nothing
                        Dim key = Registry.LocalMachine.OpenSubKey("SOFTWARE\AviSynth")

                        Using key
                            ' If the key is missing, pluginDir stays Nothing, Directory.Exists
                            ' returns False, and the exception below ends the run.
                            If key IsNot Nothing Then pluginDir = CStr(key.GetValue("plugindir2_5"))
                        End Using

                        If Not Directory.Exists(pluginDir) Then
                            Throw New Exception("Failed to locate the AviSynth plugins directory.")
                        End If

                        For Each filePath In Directory.GetFiles(Path.Combine(Application.StartupPath, "AviSynth plugins"))
                            ' Passing True overwrites plugin files that are already in the target
                            ' folder.
                            File.Copy(filePath, pluginDir & "\" & Path.GetFileName(filePath), True)
                        Next

                        ' Runs without waiting, and /s suppresses regsvr32's dialogs. Disposing the
                        ' Process object only releases its handle.
                        Using Process.Start("regsvr32", "/s " + ControlChars.Quote + Path.Combine(pluginDir, "VSFilter.dll") + ControlChars.Quote)
                        End Using
                    Case "MKVToolnix"
                        Using proc As New Process
                            proc.StartInfo.FileName = Path.Combine(Application.StartupPath, "mkvtoolnix 2.9.5.exe")
                            proc.Start()
                            proc.WaitForExit()

                            HandleExitCode(i.Text, proc.ExitCode)
                        End Using
                    Case "XviD"
                        Using proc As New Process
                            proc.StartInfo.FileName = Path.Combine(Application.StartupPath, "Xvid 1.2.2.exe")
                            proc.Start()
                            proc.WaitForExit()

                            HandleExitCode(i.Text, proc.ExitCode)
                        End Using

                        ' The key is opened writable because the second argument is True, so this
                        ' needs write access to HKEY_LOCAL_MACHINE.
                        Dim key = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Drivers32", True)

                        Using key
                            key.SetValue("VIDC.YV12", Path.Combine(Environment.SystemDirectory, "xvidvfw.dll"))
                        End Using
                    Case "Haali Media Splitter"
                        Using proc As New Process
                            proc.StartInfo.FileName = Path.Combine(Application.StartupPath, "Haali Media Splitter 09-01-11.exe")
                            proc.Start()
                            proc.WaitForExit()

                            HandleExitCode(i.Text, proc.ExitCode)
                        End Using
                End Select
            Next
        Catch ex As Exception
            ' The flag keeps the Finally block from also showing the success message, since
            ' Finally runs after Catch as well.
            errorOccured = True
            Me.Show()
            Msg("FenleTix setup failed with the following error: " + CrLf + CrLf + ex.Message, MessageBoxIcon.Error)
        Finally
            If Not errorOccured Then
                Me.Show()
                Msg("FenleTix setup succeeded! Please note that Windows might ask you if the setup succeeded, you can confirm this with yes!", MessageBoxIcon.Information)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' A zero exit code returns quietly. Any other code asks the user, with No as the default
    ''' button. Answering No throws, which ends the whole loop and reports "Setup aborted by user.";
    ''' answering Yes moves on to the next row.
    ''' </summary>
    Sub HandleExitCode(ByVal name As String, ByVal value As Integer)
        If value <> 0 Then
            If MessageBox.Show(name + " setup failed with exit code " & value & ", continue FenleTix setup?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Throw New Exception("Setup aborted by user.")
            End If
        End If
    End Sub
End Class
