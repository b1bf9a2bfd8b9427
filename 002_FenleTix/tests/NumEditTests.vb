Imports FenleTix.UI

Public Class NumEditTests
    <Fact>
    Sub ValueStaysWithinMinimumAndMaximum()
        Dim n As New NumEdit With {.Minimum = 0, .Maximum = 51}
        n.Value = 60
        ' 60 is clamped to the maximum, and Text shows the clamped value.
        Assert.Equal(51, n.Value)
        Assert.Equal("51", n.Text)
        n.Value = -5
        ' -5 is clamped to the minimum.
        Assert.Equal(0, n.Value)

        ' Typed text is read in the invariant form that the box shows, whatever the culture.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma, yet "2.5" is still read as 2.5.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            n.Text = "2.5"
            ' ApplyValue reads the typed Text into Value.
            n.ApplyValue()
            Assert.Equal(2.5, n.Value)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        ' Minimum moves Maximum and the value along.
        n.Minimum = 60
        ' Raising Minimum above Maximum lifts Maximum and Value to 60.
        Assert.Equal(60, n.Maximum)
        Assert.Equal(60, n.Value)
        n.Maximum = 10
        ' Lowering Maximum below Minimum lowers both Minimum and Value to 10.
        Assert.Equal(10, n.Minimum)
        Assert.Equal(10, n.Value)
    End Sub

    <Fact>
    Sub StepsByIncrementTimesTheModifiersWhileFocused()
        Using f As New Form, n As New NumEdit With {.Maximum = 10000, .DecimalPlaces = 2}
            n.Increment = 0.5
            f.Controls.Add(n)
            n.Increase()
            ' Without focus, Increase does nothing.
            Assert.Equal(0, n.Value)

            f.Show()
            n.Focus()
            n.Increase()
            Assert.Equal(0.5, n.Value)
            n.Increase(Keys.Shift)
            ' Shift multiplies the step by 10: 0.5 + 5 gives 5.5.
            Assert.Equal(5.5, n.Value)
            n.Increase(Keys.Control)
            ' Control multiplies it by 100, giving 55.5; both keys multiply it by 1000, giving
            ' 555.5.
            Assert.Equal(55.5, n.Value)
            n.Increase(Keys.Shift, Keys.Control)
            Assert.Equal(555.5, n.Value)
            n.Decrease(Keys.Shift)
            ' 555.5 − 5 gives 550.5.
            Assert.Equal(550.5, n.Value)
            n.Maximum = 600
            n.Increase(Keys.Control)
            ' 550.5 + 50 would be 600.5 and is clamped to the new maximum.
            Assert.Equal(600, n.Value)

            n.Reset()
            Assert.Equal(0, n.Value)
        End Using
    End Sub

    <Fact>
    Sub DecimalPlacesAndIncrementAreChecked()
        Dim n As New NumEdit
        ' Only 0 to 15 decimal places are accepted.
        Assert.Throws(Of ArgumentException)(Sub() n.DecimalPlaces = 16)
        Assert.Throws(Of ArgumentException)(Sub() n.DecimalPlaces = -1)
        ' The increment must fit the decimal places, once they are set.
        n.Increment = 0.25
        n.DecimalPlaces = 0
        n.Increment = 1
        ' 0.5 needs one decimal place, so with none it throws.
        Assert.Throws(Of ArgumentException)(Sub() n.Increment = 0.5)
        n.DecimalPlaces = 1
        n.Increment = 0.5
    End Sub
End Class
