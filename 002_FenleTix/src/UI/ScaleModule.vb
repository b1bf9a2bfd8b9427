Namespace FenleTix.UI
''' <summary>
''' How much larger than the layouts were made for the screen draws: ScaleFactor is the screen's
''' DPI over 96, FontScale the size of the system's dialog font over 8.25 points.
''' </summary>
Public Module ScaleModule
    ReadOnly Property ScaleFactor As SizeF
        Get
            Using gx = Graphics.FromHwnd(IntPtr.Zero)
                Return New SizeF(gx.DpiX / 96, gx.DpiY / 96)
            End Using
        End Get
    End Property

    ReadOnly Property FontScale As Single
        Get
            Return Control.DefaultFont.SizeInPoints / 8.25F
        End Get
    End Property

    <Runtime.CompilerServices.Extension()>
    Function ToPoint(value As Point) As Point
        Return value
    End Function

    ''' <summary>
    ''' Turns a screen point into the control's coordinates, on the control's own thread.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Function InvokeScreenToControl(value As Point, control As Control) As Point
        Return DirectCast(control.Invoke(New Func(Of Point)(Function() control.PointToClient(value))), Point)
    End Function

    <Runtime.CompilerServices.Extension()>
    Function ToInvariantString(value As Double) As String
        Return value.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
End Namespace
