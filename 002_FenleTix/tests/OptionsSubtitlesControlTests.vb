Imports FenleTix

Public Class OptionsSubtitlesControlTests
    ''' <summary>
    ''' First throws if Language.Languages has no entry with that name, so a missing language fails
    ''' every test in this class before any test body runs.
    ''' </summary>
    Shared ReadOnly German As Language = Language.Languages.First(Function(i) i.Name = "German")
    Shared ReadOnly English As Language = Language.Languages.First(Function(i) i.Name = "English")
    Shared ReadOnly French As Language = Language.Languages.First(Function(i) i.Name = "French")

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this resets AutoVSRip and the language list
    ''' every time; the Cancel case depends on this to expect exactly German|English back.
    ''' </summary>
    Sub New()
        p.AutoVSRip = True
        p.AutoSubtitleLanguages.Clear()
        p.AutoSubtitleLanguages.AddRange({German, English})
    End Sub

    ''' <summary>
    ''' Shows the control as its dialog does: unchecks VSRip, removes the first language and adds
    ''' French through the selection box, then closes the form; only OK saves.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.OK, False, "English|French")>
    <InlineData(DialogResult.Cancel, True, "German|English")>
    Sub ClosingWithOKSavesTheValuesInTheListsOrder(result As DialogResult, vsRip As Boolean, languages As String)
        Using f As New Form, c As New OptionsSubtitlesControl, answerer As New DialogAnswerer
            f.Controls.Add(c)
            f.Show()
            Assert.True(c.cbVSRip.Checked)
            Assert.Equal({German, English}, c.lbSubtitles.Items.Cast(Of Language))
            ' Remove stays disabled until an item is selected; selecting index 0 (German) enables
            ' it, and removing that item disables it again.
            Assert.False(c.bRemove.Enabled)

            c.cbVSRip.Checked = False
            c.lbSubtitles.SelectedIndex = 0
            Assert.True(c.bRemove.Enabled)
            c.bRemove.PerformClick()
            Assert.False(c.bRemove.Enabled)

            ' This runs when the add button opens its dialog: it picks French in the dialog's only
            ' ComboBox and accepts. Single throws if there is not exactly one ComboBox, and
            ' Messages must then hold just the title "Language Selection".
            answerer.OnDialog = Sub(d)
                                    d.Controls.OfType(Of ComboBox).Single.SelectedItem = French
                                    d.AcceptButton.PerformClick()
                                End Sub
            c.bAdd.PerformClick()
            Assert.Equal({"Language Selection"}, answerer.Messages)

            ' The form's DialogResult at closing decides the outcome: OK stores the unchecked
            ' VSRip and English|French, while Cancel leaves True and German|English.
            f.DialogResult = result
            f.Close()
        End Using

        Assert.Equal(vsRip, p.AutoVSRip)
        Assert.Equal(languages, String.Join("|", p.AutoSubtitleLanguages))
    End Sub

    <Fact>
    Sub ShowHelpShowsTheVSRipParagraph()
        Using c As New OptionsSubtitlesControl With {.Text = "Subtitles"}
            c.ShowHelp()
            ' The help text must begin with the control's Text as a heading, followed by the VSRip
            ' paragraph; TakeHelp also closes the help window.
            Assert.Matches("^Subtitles\s+FenleTix can demux VobSub subtitles using VSRip", TakeHelp)
        End Using
    End Sub
End Class
