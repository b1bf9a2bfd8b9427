Namespace FenleTix
''' <summary>
''' Asks the user to pick one of the added items from a drop-down list.
''' </summary>
Public Class SelectionBox(Of T)
    Property Text As String
    Property Title As String
    Property SelectedItem As T
    Private ReadOnly Items As New List(Of T)

    Sub AddItem(item As T)
        Items.Add(item)
    End Sub

    ''' <summary>
    ''' Builds a new dialog on each call and disposes all of its controls when the call returns.
    ''' </summary>
    Function Show() As DialogResult
        Using f As New UI.DialogBase, l As New Label, cb As New ComboBox, bOK As New Button, bCancel As New Button
            f.Text = Title
            f.ClientSize = New Size(320, 100)
            l.SetBounds(10, 10, 300, 20)
            l.Text = Text
            cb.SetBounds(10, 35, 300, 20)
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            ' AddRange takes Object(), hence the Cast.
            cb.Items.AddRange(Items.Cast(Of Object).ToArray)
            ' Preselecting the first item means OK returns an item whenever any were added.
            If cb.Items.Count > 0 Then cb.SelectedIndex = 0
            bOK.SetBounds(154, 68, 75, 24)
            bOK.Text = "OK"
            bOK.DialogResult = DialogResult.OK
            bCancel.SetBounds(235, 68, 75, 24)
            bCancel.Text = "Cancel"
            bCancel.DialogResult = DialogResult.Cancel
            f.Controls.AddRange({l, cb, bOK, bCancel})
            f.AcceptButton = bOK
            f.CancelButton = bCancel
            Dim ret = f.ShowDialog
            ' SelectedItem changes only on OK; Cancel or closing the window keeps the previous
            ' value.
            If ret = DialogResult.OK Then SelectedItem = DirectCast(cb.SelectedItem, T)
            Return ret
        End Using
    End Function
End Class
End Namespace
