Namespace Stax.UI
''' <summary>
''' Lists the program's macros with their descriptions, and the special ones given.
''' </summary>
Public Class MacrosForm
    Inherits Form

    Sub New(Optional specialMacros As StringPairList = Nothing)
        Text = "Macros"
        ClientSize = New Size(600, 300)
        StartPosition = FormStartPosition.CenterScreen
        Dim lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        lv.Columns.Add("Macro", 180)
        lv.Columns.Add("Description", 400)

        For Each i In Macro.GetTips.Concat(If(specialMacros, New StringPairList))
            lv.Items.Add(New ListViewItem({i.Key, i.Value}))
        Next

        Controls.Add(lv)
    End Sub
End Class
End Namespace
