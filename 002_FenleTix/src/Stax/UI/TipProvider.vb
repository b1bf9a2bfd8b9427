Namespace Stax.UI
''' <summary>
''' Gives controls a tip with a name: the tip shows as the control's tooltip, and GetTips lists
''' the tips by name for a help page. A control without a name is listed by its text.
''' </summary>
Public Class TipProvider
    Inherits ComponentModel.Component
    Implements ComponentModel.ISupportInitialize

    Private ReadOnly ToolTip As New ToolTip
    Private ReadOnly Names As New Dictionary(Of Control, String)
    Private ReadOnly Texts As New Dictionary(Of Control, String)

    Sub New(container As ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    Sub SetTip(control As Control, name As String, text As String)
        SetTipName(control, name)
        SetTipText(control, text)
    End Sub

    Sub SetTipName(control As Control, name As String)
        Names(control) = name
    End Sub

    Sub SetTipText(control As Control, text As String)
        Texts(control) = text
        ToolTip.SetToolTip(control, text)
    End Sub

    Function GetTips() As StringPairList
        Dim ret As New StringPairList

        For Each i In Texts
            ret.Add(If(Names.ContainsKey(i.Key), Names(i.Key), i.Key.Text.TrimEnd("."c)), i.Value)
        Next

        Return ret
    End Function

    Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then ToolTip.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
