Namespace Stax.UI
''' <summary>
''' A form that raises ActivatedFirstTime at its first activation.
''' </summary>
Public Class ExtendedForm
    Inherits Form

    Event ActivatedFirstTime()
    Private WasActivated As Boolean

    Protected Overrides Sub OnActivated(e As EventArgs)
        MyBase.OnActivated(e)

        If Not WasActivated Then
            WasActivated = True
            RaiseEvent ActivatedFirstTime()
        End If
    End Sub
End Class
End Namespace
