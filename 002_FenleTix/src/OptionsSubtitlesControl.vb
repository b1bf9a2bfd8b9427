' Edits two settings on p: whether VSRip runs automatically and the list of subtitle languages.
' The constructor copies both into the controls, and only the FormClosingOK handler writes them
' back, so closing any other way leaves p unchanged. UpdateControls ties the Remove button to the
' list's selection.
Namespace FenleTix
<System.ComponentModel.ToolboxItem(False)> _
Public Class OptionsSubtitlesControl
    Inherits FenleTix.UI.DialogControl

    Sub New()
        MyBase.New()

        InitializeComponent()

        cbVSRip.Checked = p.AutoVSRip
        lbSubtitles.Items.AddRange(p.AutoSubtitleLanguages.ToArray)

        UpdateControls()
    End Sub

    Private Sub OptionsSubtitlesControl_FormClosingOK() Handles Me.FormClosingOK
        p.AutoVSRip = cbVSRip.Checked
        ' Clearing first makes the stored list match the list box exactly, in its displayed order;
        ' without it, each OK would append to the old entries.
        p.AutoSubtitleLanguages.Clear()

        For Each i As Language In lbSubtitles.Items
            p.AutoSubtitleLanguages.Add(i)
        Next
    End Sub

    Private Sub bAdd_Click() Handles bAdd.Click
        Dim selectionForm As New SelectionBox(Of Language)
        selectionForm.Text = "Please select a language."
        selectionForm.Title = "Language Selection"

        For Each lang In Language.Languages
            selectionForm.AddItem(lang)
        Next

        If selectionForm.Show = Windows.Forms.DialogResult.OK Then
            ' Existing entries are not checked, so choosing the same language twice lists it
            ' twice.
            lbSubtitles.Items.Add(selectionForm.SelectedItem)
        End If
    End Sub

    Private Sub bRemove_Click() Handles bRemove.Click
        lbSubtitles.RemoveSelection()
        ' Refreshes the Remove button's state once the removal has changed the selection.
        UpdateControls()
    End Sub

    Private Sub UpdateControls()
        bRemove.Enabled = Not lbSubtitles.SelectedItem Is Nothing AndAlso lbSubtitles.Items.Count > 0
    End Sub

    Private Sub lbSubtitles_SelectedIndexChanged() Handles lbSubtitles.SelectedIndexChanged
        UpdateControls()
    End Sub

    Public Overrides Sub ShowHelp()
        Dim f As New HelpForm
        f.Doc.WriteStart(Text)
        f.Doc.WriteP("FenleTix can demux VobSub subtitles using VSRip. This feature requires a IFO file containing a PGC with a length identical to the source.")
        f.Show()
    End Sub
End Class
End Namespace
