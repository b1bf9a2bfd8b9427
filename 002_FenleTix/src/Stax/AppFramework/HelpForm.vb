Namespace Stax.AppFramework
''' <summary>
''' The program's help window. Mono's WebBrowser renders nothing, so the document shows as text.
''' </summary>
Public Class HelpForm
    Inherits Form

    ReadOnly Property Doc As New HelpDocument

    ReadOnly Property Document As HelpDocument
        Get
            Return Doc
        End Get
    End Property

    Sub New()
        ClientSize = New Size(600, 400)
        Controls.Add(New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical})
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Text = If(Doc.Title, "Help")
        Controls(0).Text = Doc.ToString
    End Sub
End Class

''' <summary>
''' The text of a help page: a title, paragraphs, tips and tables.
''' </summary>
Public Class HelpDocument
    ReadOnly Property Title As String
    Private ReadOnly Text As New Text.StringBuilder

    Sub WriteStart(title As String)
        _Title = title
        WriteP(title)
    End Sub

    Sub WriteP(text As String)
        Me.Text.Append(text & vbCrLf & vbCrLf)
    End Sub

    ''' <summary>
    ''' Writes an element's text as a paragraph of its own; the tag names the HTML element.
    ''' </summary>
    Sub WriteElement(tag As String, text As String)
        WriteP(text)
    End Sub

    Sub WriteTips(tips As StringPairList)
        For Each i In tips
            WriteP(i.Key & vbCrLf & i.Value)
        Next
    End Sub

    Sub WriteTable(title As String, rows As StringPairList)
        WriteP(title & vbCrLf & String.Join(vbCrLf, rows.Select(Function(i) i.Key & vbTab & i.Value)))
    End Sub

    Public Overrides Function ToString() As String
        Return Text.ToString
    End Function
End Class
End Namespace
