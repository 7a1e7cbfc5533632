' Event handling for a custom message box: its two buttons close it with different dialog results,
' its caption is copied into a label, and a left-button drag on the form or pnlTop moves the
' window. Dragging needs InitMouseMove to run first; the down, move and up handlers share the drag
' state in two fields.
Partial Public Class frmMessageBox

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnMini_Click(sender As Object, e As EventArgs) Handles btnMini.Click
        ' Abort, unlike btnClose's Cancel, lets the caller tell which button closed the box.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub
    Private Sub frmMessageBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' Setting the form's Text also updates the visible message.
        lblText.Text = Me.Text
    End Sub

#Region "添加窗体移动代码"
    ''' <summary>
    ''' The same handlers go on the form and on pnlTop, so a drag can start on either.
    ''' </summary>
    Private Sub InitMouseMove()
        AddHandler Me.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf frm_MouseDown)
        AddHandler Me.MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf frm_MouseMove)
        AddHandler Me.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf frm_MouseUp)
        AddHandler Me.pnlTop.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf frm_MouseDown)
        AddHandler Me.pnlTop.MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf frm_MouseMove)
        AddHandler Me.pnlTop.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf frm_MouseUp)
    End Sub

    ''' <summary>
    ''' 是否允许窗体移动
    ''' </summary>
    Const AllowFormMove As Boolean = True

    Dim mIsMouseDown As Boolean
    Dim mMouseOffset As Point

    Private Sub frm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not AllowFormMove Then Return
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The negated click point plus the screen cursor gives the form's new top-left, e.g. a
            ' click at (10,5) then the cursor at (300,200) puts the form at (290,195).
            mMouseOffset = New Point(-e.X, -e.Y)
            mIsMouseDown = True
        End If
    End Sub
    Private Sub frm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not AllowFormMove Then Return
        If mIsMouseDown Then
            Dim mousePos As Point = Control.MousePosition
            mousePos.Offset(mMouseOffset.X, mMouseOffset.Y)
            Me.Location = mousePos
        End If
    End Sub
    Private Sub frm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not AllowFormMove Then Return
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Once cleared, MouseMove stops repositioning the form.
            mIsMouseDown = False
        End If
    End Sub
#End Region

End Class
