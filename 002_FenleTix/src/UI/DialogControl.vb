Namespace FenleTix.UI
''' <summary>
''' A page of a dialog. FormClosingOK is raised when the form that holds it closes with OK, so
''' the page saves its values only on confirmation.
''' </summary>
Public Class DialogControl
    Inherits UserControl

    Event FormClosingOK()

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        AddHandler FindForm.FormClosing, AddressOf Form_FormClosing
    End Sub

    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs)
        If DirectCast(sender, Form).DialogResult = DialogResult.OK Then RaiseEvent FormClosingOK()
    End Sub

    ''' <summary>
    ''' Shows the page's help; a page that has help overrides it.
    ''' </summary>
    Public Overridable Sub ShowHelp()
    End Sub
End Class
End Namespace
