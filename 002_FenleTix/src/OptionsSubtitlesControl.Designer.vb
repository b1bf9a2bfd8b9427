Namespace FenleTix
Partial Class OptionsSubtitlesControl
    Inherits FenleTix.UI.DialogControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbSubtitlePreselection = New System.Windows.Forms.GroupBox()
        Me.lbSubtitles = New FenleTix.UI.ListBoxEx()
        Me.bRemove = New System.Windows.Forms.Button()
        Me.bAdd = New System.Windows.Forms.Button()
        Me.cbVSRip = New System.Windows.Forms.CheckBox()
        Me.gbSubtitlePreselection.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSubtitlePreselection
        '
        Me.gbSubtitlePreselection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSubtitlePreselection.Controls.Add(Me.lbSubtitles)
        Me.gbSubtitlePreselection.Controls.Add(Me.bRemove)
        Me.gbSubtitlePreselection.Controls.Add(Me.bAdd)
        Me.gbSubtitlePreselection.Location = New System.Drawing.Point(11, 195)
        Me.gbSubtitlePreselection.Name = "gbSubtitlePreselection"
        Me.gbSubtitlePreselection.Size = New System.Drawing.Size(357, 86)
        Me.gbSubtitlePreselection.TabIndex = 104
        Me.gbSubtitlePreselection.TabStop = False
        Me.gbSubtitlePreselection.Text = "Auto selected subtitles"
        '
        'lbSubtitles
        '
        Me.lbSubtitles.FormattingEnabled = True
        Me.lbSubtitles.IntegralHeight = False
        Me.lbSubtitles.ItemHeight = 15
        Me.lbSubtitles.Location = New System.Drawing.Point(10, 19)
        Me.lbSubtitles.Name = "lbSubtitles"
        Me.lbSubtitles.Size = New System.Drawing.Size(101, 54)
        Me.lbSubtitles.TabIndex = 2
        '
        'bRemove
        '
        Me.bRemove.Image = My.Resources.Minus16
        Me.bRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bRemove.Location = New System.Drawing.Point(117, 49)
        Me.bRemove.Name = "bRemove"
        Me.bRemove.Size = New System.Drawing.Size(85, 24)
        Me.bRemove.TabIndex = 1
        Me.bRemove.Text = "   Remove"
        '
        'bAdd
        '
        Me.bAdd.Image = My.Resources.Plus16
        Me.bAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bAdd.Location = New System.Drawing.Point(117, 19)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(85, 24)
        Me.bAdd.TabIndex = 0
        Me.bAdd.Text = "Add"
        '
        'cbVSRip
        '
        Me.cbVSRip.AutoSize = True
        Me.cbVSRip.Location = New System.Drawing.Point(11, 34)
        Me.cbVSRip.Name = "cbVSRip"
        Me.cbVSRip.Size = New System.Drawing.Size(175, 19)
        Me.cbVSRip.TabIndex = 112
        Me.cbVSRip.Text = "Demux and include subtitles"
        Me.cbVSRip.UseVisualStyleBackColor = True
        '
        'OptionsSubtitlesControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cbVSRip)
        Me.Controls.Add(Me.gbSubtitlePreselection)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "OptionsSubtitlesControl"
        Me.Padding = New System.Windows.Forms.Padding(8, 31, 8, 8)
        Me.Size = New System.Drawing.Size(379, 294)
        Me.Text = "Text"
        Me.gbSubtitlePreselection.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbSubtitlePreselection As System.Windows.Forms.GroupBox
    Friend WithEvents lbSubtitles As UI.ListBoxEx
    Friend WithEvents bRemove As System.Windows.Forms.Button
    Friend WithEvents bAdd As System.Windows.Forms.Button
    Friend WithEvents cbVSRip As CheckBox
End Class
End Namespace
