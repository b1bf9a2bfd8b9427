Namespace FenleTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommandLineForm
    Inherits FenleTix.UI.DialogBase

End Class
End Namespace
