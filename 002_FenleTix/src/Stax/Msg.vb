Namespace Stax
Public Class Msg
    Shared Sub Show(message As String, icon As MsgIcon)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, CType(icon, MessageBoxIcon))
    End Sub
End Class

''' <summary>
''' Each member equals its MessageBoxIcon value, so the CType in Show passes it through unchanged.
''' </summary>
Public Enum MsgIcon
    Warning = MessageBoxIcon.Warning
End Enum
End Namespace
