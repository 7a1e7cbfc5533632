' Lets the user drag the form by pressing on its top panel, buttons, title box, warning picture
' and label, or the form itself. Mouse-down stores the cursor's offset from the form's corner and
' raises a flag. Mouse-move, while the flag is up, moves the form so that offset stays fixed.
' Mouse-up lowers the flag.
Partial Public Class frmBindingDevice

#Region "拖动事件"
    Private Sub InitMouseMove()
        AddHandler pnlTop.MouseDown, AddressOf frm_MouseDown
        AddHandler pnlTop.MouseMove, AddressOf frm_MouseMove
        AddHandler pnlTop.MouseUp, AddressOf frm_MouseUp
    End Sub

    '声明一个点，记录鼠标单击时的坐标 
    Private _point As System.Drawing.Point
    ''' <summary>
    ''' Set on press and cleared on release, so moves without a held button leave the form in place.
    ''' </summary>
    Private _isMouseDown As Boolean

    Private Sub frm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnCancel.MouseDown, btnBinding.MouseDown, pnlTop.MouseDown, txtTitle.MouseDown, btnClose.MouseDown, MyBase.MouseDown, picWarning.MouseDown, lblWarning.MouseDown
        '当鼠标单击时，记录坐标到变量point中 
        _point.X = Control.MousePosition.X - Me.Location.X
        _point.Y = Control.MousePosition.Y - Me.Location.Y
        _isMouseDown = True
    End Sub

    Private Sub frm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnCancel.MouseMove, btnBinding.MouseMove, pnlTop.MouseMove, txtTitle.MouseMove, btnClose.MouseMove, MyBase.MouseMove, picWarning.MouseMove, lblWarning.MouseMove
        '在鼠标移动的过程中，只需将控件的mouseDown事件中的指定保存的坐标和现在的坐标相比即可获得坐标改变的值 
        If _isMouseDown Then
            ' A cursor moved to (520,310) places the form at (470,290), keeping the grabbed spot
            ' under the cursor.
            Dim location As System.Drawing.Point = New System.Drawing.Point With {
            .X = Control.MousePosition.X - _point.X,
            .Y = Control.MousePosition.Y - _point.Y
            }
            Me.Location = location
        End If
    End Sub

    Private Sub frm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnCancel.MouseUp, btnBinding.MouseUp, pnlTop.MouseUp, txtTitle.MouseUp, btnClose.MouseUp, MyBase.MouseUp, picWarning.MouseUp, lblWarning.MouseUp
        ' A release over any of the wired controls ends the drag.
        _isMouseDown = False
    End Sub

#End Region
End Class
