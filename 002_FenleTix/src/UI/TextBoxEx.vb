Namespace FenleTix.UI
''' <summary>
''' The program's text box.
''' </summary>
Public Class TextBoxEx
    Inherits TextBox
End Class
End Namespace
