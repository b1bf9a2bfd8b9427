' Restores a control's regular font and black text one second after the call, doing the wait on a
' pool thread so the UI thread stays responsive.
Imports System.Drawing
Imports System.Management
Imports FenleTix.UI
Imports System.Threading.Tasks

Namespace FenleTix
Partial Class CommandLineForm
    Inherits DialogBase

    Private Async Sub ResetHighlight(target As Control)
        Await Task.Run(AddressOf WaitBeforeReset)

        ' The control can be closed during the wait, so it is only changed if it is not disposed
        ' or being disposed.
        If Not (target.IsDisposed OrElse target.Disposing) Then
            target.Font = New Font(target.Font, FontStyle.Regular)
            target.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' How long a highlighted control stays highlighted.
    ''' </summary>
    Private Sub WaitBeforeReset()
        Threading.Thread.Sleep(1000)
    End Sub
End Class
End Namespace
