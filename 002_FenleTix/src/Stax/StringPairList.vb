Namespace Stax
''' <summary>
''' Pairs of a name and a text, such as the macros with their descriptions or the tips.
''' </summary>
Public Class StringPairList
    Inherits List(Of KeyValuePair(Of String, String))

    Overloads Sub Add(name As String, text As String)
        Add(New KeyValuePair(Of String, String)(name, text))
    End Sub
End Class

Public Delegate Function ParamFunctionDelegate(Of T)(value As T) As T
End Namespace
