Namespace FenleTix
''' <summary>
''' A language, shown by its English name.
''' </summary>
Public Class Language
    ReadOnly Property Name As String

    Sub New(name As String)
        Me.Name = name
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' The languages a user can pick: the system's neutral cultures, by name.
    ''' </summary>
    Shared ReadOnly Property Languages As List(Of Language) =
        Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.NeutralCultures).
        Where(Function(i) i.Name <> "").Select(Function(i) i.EnglishName).Distinct.OrderBy(Function(i) i).
        Select(Function(i) New Language(i)).ToList
End Class
End Namespace
