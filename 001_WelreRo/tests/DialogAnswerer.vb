''' <summary>
''' Answers the message boxes that the code under test shows, as a user would: it notes each
''' message and clicks the next answer's button (OK when none is left). It works on Mono's message
''' box form, from a timer that ticks inside the modal loop of the thread that made it. Another
''' modal window is noted by its title and handed to OnDialog, or closed.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public OnDialog As Action(Of Form) = Sub(f) f.Close()
    Private ReadOnly Answers As Queue(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Sub New(ParamArray answers() As String)
        Me.Answers = New Queue(Of String)(answers)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick() Handles Ticker.Tick
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(i) i.Modal AndAlso i.Visible).ToArray
            If f.GetType.Name <> "MessageBoxForm" Then
                Messages.Add(f.Text)
                OnDialog(f)
                Continue For
            End If

            Messages.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            Dim answer = If(Answers.Count > 0, Answers.Dequeue, "OK")
            f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
