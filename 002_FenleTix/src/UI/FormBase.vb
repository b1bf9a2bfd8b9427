Namespace FenleTix.UI
''' <summary>
''' Base of the program's windows.
''' </summary>
Public Class FormBase
    Inherits Form
End Class

''' <summary>
''' Base of the program's dialogs: a fixed frame without minimize and maximize boxes, centred on
''' its owner and kept out of the taskbar.
''' </summary>
Public Class DialogBase
    Inherits FormBase

    Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
End Namespace
