Namespace Stax.UI.Design
''' <summary>
''' Gives a form's controls their smart tags in the designer; at run time it has nothing to do.
''' </summary>
Public Class SmartTagProvider
    Inherits ComponentModel.Component
End Class
End Namespace
