' Provides a numeric edit box: a text box with small up and down buttons, stepping a double value
' clamped between Minimum and Maximum. Button presses, the mouse wheel and the Increase and
' Decrease methods all lead to SetValue. SetValue clamps the value, writes it as invariant-culture
' text and selects that text when focused. Each nested button repeats its step from a background
' thread while held, and marshals every step back to the UI thread. ValueChanged handlers are
' attached to the text box's TextChanged, so they run whenever its text changes.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms

Namespace FenleTix.UI
Friend Class NumEdit
    Inherits UserControl

    Private WithEvents m_Edit As New TextBoxEx
    Private WithEvents m_UpButton As New Button
    Private WithEvents m_DownButton As New Button

    Private m_Minimum As Double
    Private m_Maximum As Double
    Private m_Value As Double
    Private m_DefaultValue As Double

    Sub New()
        MyBase.New()

        ' Double-buffered user painting keeps the buttons from flickering as they repaint on hover
        ' and focus changes.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
            ControlStyles.UserPaint Or
            ControlStyles.OptimizedDoubleBuffer, True)

        Controls.Add(m_DownButton)
        Controls.Add(m_UpButton)
        Controls.Add(m_Edit)
    End Sub

    ''' <summary>
    ''' One arrow button, repeating its step while the left button is held over it.
    ''' </summary>
    Private Class Button
        Inherits Control

        Private ButtonWasClicked As Boolean
        Private TickThread As Thread

        ReadOnly Property Up() As Boolean
            Get
                ' Direction comes from which of the parent's two button fields holds this
                ' instance, so the class must be hosted directly by a NumEdit.
                Return DirectCast(Parent, NumEdit).m_UpButton Is Me
            End Get
        End Property

        ReadOnly Property MouseIsDown() As Boolean
            Get
                Return MouseButtons = MouseButtons.Left
            End Get
        End Property

        ReadOnly Property MouseIsOver() As Boolean
            Get
                Return ClientRectangle.Contains(PointToClient(MousePosition))
            End Get
        End Property

        Protected Overrides Sub OnPaintBackground(pevent As PaintEventArgs)
            ' The parent's back color is used only when it is enabled, unfocused and not hovered;
            ' any other state gets the light blue fill.
            Dim value = Parent.Enabled AndAlso Not Parent.ContainsFocus AndAlso Not MouseIsOver

            Using brush As New SolidBrush(If(value, Parent.BackColor, Color.LightBlue))
                pevent.Graphics.FillRectangle(brush, ClientRectangle)
            End Using

            If Not Parent.Enabled OrElse (Not Parent.ContainsFocus AndAlso Not MouseIsOver) Then
                pevent.Graphics.DrawRectangle(SystemPens.GrayText, ClientRectangle)
            Else
                pevent.Graphics.DrawRectangle(SystemPens.Highlight, ClientRectangle)
            End If
        End Sub

        Protected Overrides Async Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)

            If IsHandleCreated AndAlso Parent.Enabled Then
                Invalidate()

                If e.Button = MouseButtons.Left Then
                    ' Increase and Decrease only act while the NumEdit contains focus, so focus is
                    ' moved there before any step runs.
                    Parent.Focus()

                    TickThread = New Thread(Sub() ActionThreadMethod)

                    TickThread.Start()

                    ' If the press still lasts after 300 ms and the tick thread is running, one
                    ' extra step is taken at this point.
                    Await Task.Delay(300)

                    If MouseIsDown AndAlso TickThread?.IsAlive Then
                        ButtonWasClicked = True
                        StepUpDown()
                    End If
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)

            If IsHandleCreated AndAlso Parent.Enabled Then
                Invalidate()

                ' Releasing the button stops the repeat: the tick thread ends at its next tick. No
                ' Thread.Abort, which under Mono can land in Debug.WriteLine and end the program.
                TickThread = Nothing
            End If
        End Sub

        Private Sub ActionThreadMethod()
            Debug.WriteLine("start tick thread")

            ' Each pass waits 70 ms and then steps once on the UI thread through Invoke. The loop
            ' ends when OnMouseUp clears TickThread or a newer press replaces it, or when the
            ' cursor leaves the button.
            While True
                Thread.Sleep(70)

                If TickThread Is Thread.CurrentThread AndAlso
                    ClientRectangle.Contains(MousePosition.ToPoint.InvokeScreenToControl(Me)) Then
                    Invoke(Sub() StepUpDown())
                    Debug.WriteLine("tick")
                Else
                    Exit While
                End If
            End While

            Debug.WriteLine("end tick thread")
        End Sub

        Sub StepUpDown()
            If Up Then
                ' Modifier keys held during the press scale the step in the same way as for the
                ' wheel.
                DirectCast(Parent, NumEdit).Increase(Control.ModifierKeys)
            Else
                DirectCast(Parent, NumEdit).Decrease(Control.ModifierKeys)
            End If
        End Sub
    End Class

    Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
        MyBase.OnLayout(levent)

        Cursor = Cursors.Arrow

        ' With a scale factor of 1 and a font scale of 1, a is 24. The up button is then 12 px
        ' high and the down button 11 px, both 8 px wide, stacked against the right edge on either
        ' side of the vertical centre.
        Dim a = Convert.ToInt32(24 * ScaleFactor.Width * FontScale)

        m_DownButton.Height = a \ 2 - 1
        m_UpButton.Height = a \ 2
        m_DownButton.Width = a \ 3
        m_UpButton.Width = a \ 3

        m_DownButton.Left = ClientSize.Width - m_DownButton.Width - 1
        m_UpButton.Left = ClientSize.Width - m_UpButton.Width - 1

        m_UpButton.Top = ClientSize.Height \ 2 - m_UpButton.Height + 1
        m_DownButton.Top = ClientSize.Height \ 2 + 1

        ' The text box takes the remaining width, leaving 7 px beside the buttons.
        m_Edit.Width = Width - m_UpButton.Width - 7
        m_Edit.Top = (Height \ 2) - (m_Edit.Height \ 2)
        m_Edit.Left = Padding.Left

        ' The buttons are brought in front so the text box never covers them.
        m_UpButton.BringToFront()
        m_DownButton.BringToFront()
    End Sub

    Sub ApplyValue()
        ' The text is read in the invariant culture that SetValue writes, and text that is not
        ' numeric throws. An unchanged value skips SetValue and its change notification.
        If Double.Parse(m_Edit.Text, CultureInfo.InvariantCulture) <> m_Value Then
            SetValue(Double.Parse(m_Edit.Text, CultureInfo.InvariantCulture))
        End If
    End Sub

    Sub Increase(ParamArray pressedKeys() As Keys)
        If m_Edit.ReadOnly OrElse Not ContainsFocus Then
            Exit Sub
        End If

        ' Shift and Control together multiply the step by 1000, Shift alone by 10 and Control
        ' alone by 100. For example, an increment of 0.5 with Shift held adds 5. Keys passed in
        ' and the live ModifierKeys are both checked.
        Dim a = m_Increment

        If (pressedKeys.Contains(Keys.Shift) AndAlso pressedKeys.Contains(Keys.Control)) OrElse
            ModifierKeys = (Keys.Shift Or Keys.Control) Then

            a *= 1000
        ElseIf pressedKeys.Contains(Keys.Shift) OrElse ModifierKeys = Keys.Shift Then
            a *= 10
        ElseIf pressedKeys.Contains(Keys.Control) OrElse ModifierKeys = Keys.Control Then
            a *= 100
        End If

        ' SetValue clamps the result, so a step past Maximum stops at Maximum.
        SetValue(m_Value + a)

        m_Edit.Focus()
    End Sub

    Sub Decrease(ParamArray pressedKeys() As Keys)
        If m_Edit.ReadOnly OrElse Not ContainsFocus Then
            Exit Sub
        End If

        ' The multipliers match Increase exactly, so a step down undoes a step up under the same
        ' keys.
        Dim a = m_Increment

        If (pressedKeys.Contains(Keys.Shift) AndAlso pressedKeys.Contains(Keys.Control)) OrElse
            ModifierKeys = (Keys.Shift Or Keys.Control) Then

            a *= 1000
        ElseIf pressedKeys.Contains(Keys.Shift) OrElse ModifierKeys = Keys.Shift Then
            a *= 10
        ElseIf pressedKeys.Contains(Keys.Control) OrElse ModifierKeys = Keys.Control Then
            a *= 100
        End If

        SetValue(m_Value - a)

        m_Edit.Focus()
    End Sub

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        MyBase.OnMouseWheel(e)

        ' Increase and Decrease require focus, so wheel input takes focus first when the parent
        ' has it. A delta of zero or less counts as a step down.
        If Not Parent Is Nothing AndAlso Parent.ContainsFocus Then
            Focus()
        End If

        If e.Delta > 0 Then
            Increase(ModifierKeys)
        Else
            Decrease(ModifierKeys)
        End If
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)
        ' Focus is passed on to the inner text box so that typing goes straight into it.
        m_Edit.Focus()
    End Sub

    Sub SetValue(value As Double)
        ' The value is clamped before it is stored. For example, with a minimum of 0 and a maximum
        ' of 10, a value of 12 is stored as 10.
        value = Math.Max(Math.Min(value, Maximum), Minimum)
        m_Value = value

        m_Edit.Text = If(m_Edit.Multiline,
            value.ToInvariantString,
            value.ToString(Globalization.CultureInfo.InvariantCulture))

        ' Handlers are notified by the text change just made, not by this call.
        OnValueChanged(EventArgs.Empty)

        If ContainsFocus Then
            ' Selecting the text lets the next keystroke replace the whole value.
            m_Edit.SelectAll()
        End If
    End Sub

    Sub Reset()
        SetValue(m_DefaultValue)
    End Sub

    ReadOnly Property W() As Integer
        Get
            Return Parent.Padding.Left + CInt(Parent.Font.Size) / 3 * 13
        End Get
    End Property

#Region " m_Edit "

    Public Overrides Property Text() As String
        Get
            Return m_Edit.Text
        End Get
        Set(Value As String)
            m_Edit.Text = Value
        End Set
    End Property

    <Browsable(True)>
    Public Overrides Property BackColor() As Color
        Get
            Return m_Edit.BackColor
        End Get
        Set(Value As Color)
            m_Edit.BackColor = Value
        End Set
    End Property

#End Region

#Region " Properties "

    WriteOnly Property Increment() As Double
        Set(Value As Double)
            ' A step needing more decimals than allowed is rejected. With DecimalPlaces 1, 0.25
            ' rounds to 0.2 and throws. The initial -1 skips this check.
            If DecimalPlaces >= 0 AndAlso Math.Round(Value, DecimalPlaces) <> Value Then
                Throw New ArgumentException("value is larger than the number of decimal places allow")
            End If

            m_Increment = Value
        End Set
    End Property

    Private m_Increment As Double
    Private m_Accel As Integer

    Property Accelaration() As Integer
        Get
            Return m_Accel
        End Get
        Set(Value As Integer)
            m_Accel = Value
        End Set
    End Property

    Private m_DecimalPlaces As Integer = -1

    Property DecimalPlaces() As Integer
        Get
            Return m_DecimalPlaces
        End Get
        Set(Value As Integer)
            If Value < 0 OrElse Value > 15 Then
                Throw New ArgumentException("value must not be negative or larger than 15")
            End If

            m_DecimalPlaces = Value
        End Set
    End Property

    Property Minimum() As Double
        Get
            Return m_Minimum
        End Get
        Set(Value As Double)
            m_Minimum = Value

            ' Raising the minimum above the maximum pulls the maximum up with it, then the current
            ' value is re-clamped into the new range.
            If m_Maximum < value Then
                m_Maximum = value
            End If

            SetValue(m_Value)
        End Set
    End Property

    Property Maximum() As Double
        Get
            Return m_Maximum
        End Get
        Set(Value As Double)
            m_Maximum = Value

            ' Lowering the maximum below the minimum pulls the minimum down with it, then the
            ' current value is re-clamped.
            If m_Minimum > value Then
                m_Minimum = value
            End If

            SetValue(m_Value)
        End Set
    End Property

    Property Value() As Double
        Get
            ' A stored value outside the range is clamped through the setter before it is
            ' returned, which also rewrites the text.
            If m_Value > m_Maximum Then
                Value = m_Maximum
            End If

            If m_Value < m_Minimum Then
                Value = m_Minimum
            End If

            Return m_Value
        End Get
        Set(Value As Double)
            SetValue(Value)
        End Set
    End Property

#End Region

    Protected Overridable Sub OnValueChanged(e As EventArgs)
        RaiseEvent ValueChanged(Me, e)
    End Sub

    Custom Event ValueChanged As EventHandler
        AddHandler(value As EventHandler)
            AddHandler m_Edit.TextChanged, value
        End AddHandler

        RemoveHandler(value As EventHandler)
            RemoveHandler m_Edit.TextChanged, value
        End RemoveHandler

        RaiseEvent(sender As System.Object, e As System.EventArgs)
        End RaiseEvent
    End Event
End Class

End Namespace
