''' <summary>
''' Scales a window's controls with the window. Each control keeps the place and size it had when
''' first zoomed (its place at the window's base size), times the window's size over that base size.
''' </summary>
Public Module FormZoom

    Private ReadOnly s_BaseBounds As New System.Runtime.CompilerServices.ConditionalWeakTable(Of Control, Object)

    Private Function BaseBounds(c As Control) As Rectangle
        Return DirectCast(s_BaseBounds.GetValue(c, Function(k) CObj(k.Bounds)), Rectangle)
    End Function

    Private Sub Zoom(ctrls As Dictionary(Of String, Control), sx As Double, sy As Double)
        For Each c As Control In ctrls.Values
            Dim b As Rectangle = BaseBounds(c)
            c.SetBounds(CInt(b.X * sx), CInt(b.Y * sy), CInt(b.Width * sx), CInt(b.Height * sy))
        Next
    End Sub

    ''' <summary>
    ''' After a resize: scales ctrls by frm's client size over the base size.
    ''' </summary>
    Public Sub ZoomWidthByCtrlsOnResize(frm As Form, ctrls As Dictionary(Of String, Control), baseWidth As Integer, baseHeight As Integer)
        If baseWidth <= 0 OrElse baseHeight <= 0 Then Return
        Zoom(ctrls, frm.ClientSize.Width / baseWidth, frm.ClientSize.Height / baseHeight)
    End Sub

    ''' <summary>
    ''' After the window moved to a screen of another DPI: takes the size the system suggests and
    ''' scales ctrls by the new DPI over 96.
    ''' </summary>
    Public Sub ZoomWidthByCtrlsOnDpiChange(frm As Form, ctrls As Dictionary(Of String, Control), width As Integer, height As Integer, newDpi As UInteger)
        If newDpi = 0 Then Return
        For Each c As Control In ctrls.Values
            BaseBounds(c)
        Next
        frm.Size = New Size(width, height)
        Zoom(ctrls, newDpi / 96.0, newDpi / 96.0)
    End Sub

End Module
