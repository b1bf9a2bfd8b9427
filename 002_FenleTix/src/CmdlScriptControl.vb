' Hosts an editor for command lines or a script, with a live preview in which macros are solved,
' plus optional help-file tooling. Each edit to tbEdit recomputes tbPreview, through
' SpecialMacrosFunction when one is set or through Macro.Solve otherwise, and both boxes' text
' changes feed UpdateWrapMode, which reads AutoWrap. A host picks a mode by calling
' SetCmdlDefaults or SetScriptDefaults, and may call RemoveTools; the latter two remove and
' dispose controls, so they cannot be undone. Clicking bExecute hands the preview text to the
' BackgroundWorker, which starts each line as a process and waits for it to finish.
Imports Stax
Imports Stax.UI

Namespace FenleTix
Public Class CmdlScriptControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Optional replacement for macro solving in the preview; when Nothing, tbEdit_TextChanged
    ''' falls back to Macro.Solve.
    ''' </summary>
    Private SpecialMacrosFunctionValue As ParamFunctionDelegate(Of String)
    ''' <summary>
    ''' Passed as is to Macro.ShowHelp by bMacros_Click, and may be Nothing.
    ''' </summary>
    Private SpecialMacrosHelpValue As StringPairList
    ''' <summary>
    ''' Starts as True; SetScriptDefaults turns it off, after which UpdateWrapMode leaves both boxes
    ''' with whatever wrap and scroll bar settings they already have.
    ''' </summary>
    Private AutoWrapValue As Boolean = True

    ''' <summary>
    ''' Reads and writes gb.Text rather than the control's own text, so setting Text in the designer
    ''' changes what gb shows.
    ''' </summary>
    <System.ComponentModel.Category("Appearance")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Public Overrides Property Text() As String
        Get
            Return gb.Text
        End Get
        Set(ByVal value As String)
            gb.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter passes the text through StringHelp.FixBreak while the setter stores it unchanged;
    ''' setting a different value fires tbEdit_TextChanged, which refreshes the preview at once.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property CommandLines() As String
        Set(ByVal value As String)
            tbEdit.Text = value
        End Set
        Get
            Return StringHelp.FixBreak(tbEdit.Text)
        End Get
    End Property

    ''' <summary>
    ''' Setting a different value raises ParameterFileTextChanged through tbHelpFile_TextChanged.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property HelpFile() As String
        Set(ByVal value As String)
            tbHelpFile.Text = value
        End Set
        Get
            Return tbHelpFile.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property SpecialMacrosFunction() As ParamFunctionDelegate(Of String)
        Get
            Return SpecialMacrosFunctionValue
        End Get
        Set(ByVal value As ParamFunctionDelegate(Of String))
            SpecialMacrosFunctionValue = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property SpecialMacrosHelp() As StringPairList
        Get
            Return SpecialMacrosHelpValue
        End Get
        Set(ByVal value As StringPairList)
            SpecialMacrosHelpValue = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property AutoWrap() As Boolean
        Get
            Return AutoWrapValue
        End Get
        Set(ByVal value As Boolean)
            AutoWrapValue = value
        End Set
    End Property

    ''' <summary>
    ''' Command-line mode: wraps automatically, shows bExecute, and sets tooltips that describe
    ''' multiple lines.
    ''' </summary>
    Sub SetCmdlDefaults()
        AutoWrap = True
        bExecute.Visible = True
        TipProvider.SetTip(tbEdit, "Edit", "Allows to edit the command lines. It's possible to enter multible command lines separated with a new line.")
        TipProvider.SetTip(tbPreview, "Preview", "Previews the command lines with solved macros.")
    End Sub

    ''' <summary>
    ''' Script mode: bExecute is taken off the panel and disposed, so the script cannot be run from
    ''' here.
    ''' </summary>
    Sub SetScriptDefaults()
        AutoWrap = False
        ButtonFlowLayoutPanel.Controls.Remove(bExecute)
        bExecute.Dispose()
        TipProvider.SetTip(tbEdit, "Edit", "Allows to edit the script.")
        TipProvider.SetTip(tbPreview, "Preview", "Previews the script with solved macros.")
    End Sub

    ''' <summary>
    ''' Drops the help button and the tools tab, and hides tbHelpFile; since bHelp is disposed, the
    ''' warning path that selects tpTools can no longer be reached.
    ''' </summary>
    Sub RemoveTools()
        ButtonFlowLayoutPanel.Controls.Remove(bHelp)
        bHelp.Dispose()
        TabControl.TabPages.Remove(tpTools)
        tpTools.Dispose()
        tbHelpFile.Visible = False
    End Sub

    ''' <summary>
    ''' Setting tbPreview.Text first raises tbPreview_TextChanged and its wrap update; tbEdit's own
    ''' wrap mode is then updated.
    ''' </summary>
    Private Sub tbEdit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEdit.TextChanged
        If Not SpecialMacrosFunction Is Nothing Then
            tbPreview.Text = SpecialMacrosFunction.Invoke(tbEdit.Text)
        Else
            tbPreview.Text = Macro.Solve(tbEdit.Text)
        End If
        UpdateWrapMode(tbEdit)
    End Sub

    ''' <summary>
    ''' Raised for every change to tbHelpFile's text, whether it is typed, picked in the dialog or
    ''' set through HelpFile.
    ''' </summary>
    Event ParameterFileTextChanged()

    Private Sub bHelpFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bHelpFile.Click
        Using dia As New OpenFileDialog
            ' The first filter entry shows .htm and .txt files together; the second shows every
            ' file.
            dia.Filter = "*.htm;*.txt|*.htm;*.txt|All Files|*.*"

            If dia.ShowDialog = DialogResult.OK Then
                tbHelpFile.Text = dia.FileName
            End If
        End Using
    End Sub

    Private Sub tbHelpFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHelpFile.DoubleClick
        bHelpFile.PerformClick()
    End Sub

    Private Sub bHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bHelp.Click
        ' With no path, the tools tab is brought forward so one can be chosen; otherwise macros in
        ' the path are solved before it is opened.
        If tbHelpFile.Text = "" Then
            TabControl.SelectedTab = tpTools
            Msg.Show("Please select a help file first.", MsgIcon.Warning)
        Else
            g.MainForm.OpenHelpURL(Macro.Solve(tbHelpFile.Text))
        End If
    End Sub

    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        ' Runs the Preview text, handed over by bExecute_Click, so each command line has its macros
        ' already solved. Blank or empty preview text starts whatever SplitLines returns.
        For Each i In StringHelp.SplitLines(CStr(e.Argument))
            Dim proc As New Stax.ProcessWrapper
            proc.CommandLine = i
            proc.Wait = True
            proc.Start()
        Next
    End Sub

    Private Sub bMacros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bMacros.Click
        Macro.ShowHelp(SpecialMacrosHelp)
    End Sub

    Private Sub tbPreview_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPreview.TextChanged
        UpdateWrapMode(tbPreview)
    End Sub

    ''' <summary>
    ''' Only with AutoWrap on: text holding a CRLF, such as two command lines, loses word wrap and
    ''' gets both scroll bars so each line stays on one row; single-line text wraps with a vertical
    ''' bar. A lone LF does not count as a break here.
    ''' </summary>
    Private Sub UpdateWrapMode(ByVal tb As TextBox)
        If AutoWrap Then
            If tb.Text.Contains(vbCrLf) Then
                tb.WordWrap = False
                tb.ScrollBars = ScrollBars.Both
            Else
                tb.WordWrap = True
                tb.ScrollBars = ScrollBars.Vertical
            End If
        End If
    End Sub

    Private Sub tbHelpFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHelpFile.TextChanged
        RaiseEvent ParameterFileTextChanged()
    End Sub

    Private Sub bExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bExecute.Click
        ' Called from the UI thread; the work runs on the BackgroundWorker, and a click while it is
        ' still busy is ignored.
        If Not BackgroundWorker.IsBusy Then BackgroundWorker.RunWorkerAsync(tbPreview.Text)
    End Sub
End Class
End Namespace
