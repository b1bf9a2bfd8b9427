Namespace FenleTix
''' <summary>
''' A tool that the program uses.
''' </summary>
Public Class Package
    Property Name As String
    Property Filename As String
    Property Website As String
    Property Description As String
End Class
End Namespace
