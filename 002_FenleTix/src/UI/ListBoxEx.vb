Namespace FenleTix.UI
Public Class ListBoxEx
    Inherits ListBox

    ''' <summary>
    ''' Removes the selected item, if any.
    ''' </summary>
    Sub RemoveSelection()
        If SelectedIndex > -1 Then Items.RemoveAt(SelectedIndex)
    End Sub
End Class
End Namespace
