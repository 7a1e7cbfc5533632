' Modal dialog showing an app's name and icon; OK sets the notifications mode to All and closes,
' while Cancel and Close just close. Dragging the top panel moves the window: mouse-down records
' the cursor, each move shifts the form by the change, and mouse-up ends the drag.
Imports quameVik.Android
Public Class frmNoDisturbMessageBox
    Public Sub New()
        InitializeComponent()
        InitMouseMove()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SetNotificationsMode(NotificationSetupResult.All)
        Me.Close()
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub InitMouseMove()
        AddHandler pnlTop.MouseMove, AddressOf frm_MouseMove
        AddHandler pnlTop.MouseDown, AddressOf frm_MouseDown
        AddHandler pnlTop.MouseUp, AddressOf frm_MouseUp
    End Sub
    Private _TitleDragEnable As Boolean = True
    Private _IsdragLocation As Boolean = False
    Private _DragLocation As Point = New Point
    ''' <summary>
    ''' A drag starts only on a left-button press while title dragging is enabled.
    ''' </summary>
    Private Sub frm_MouseDown(sender As Object, e As MouseEventArgs)
        If _TitleDragEnable Then
            If e.Button = MouseButtons.Left Then
                Me._IsdragLocation = True
                Me._DragLocation = MousePosition
            End If
        End If
    End Sub
    Private Sub frm_MouseMove(sender As Object, e As MouseEventArgs)
        If Not _IsdragLocation Then

            Exit Sub
        End If
        ' Example: stored point (100,50) and cursor (110,45) move the form 10 right and 5 up;
        ' resetting the stored point keeps offsets from accumulating.
        Dim diff As System.Drawing.Point = New System.Drawing.Point(MousePosition.X - Me._DragLocation.X, MousePosition.Y - Me._DragLocation.Y)
        If e.Button = MouseButtons.Left Then
            Me.Left += diff.X
            Me.Top += diff.Y
            Me._DragLocation = MousePosition
        End If
    End Sub
    Private Sub frm_MouseUp(sender As Object, e As MouseEventArgs)
        _IsdragLocation = False
    End Sub

    ''' <summary>
    ''' Blocks until the dialog closes, owned by MainForm.Instance, and returns ShowDialog's result.
    ''' </summary>
    Public Shared Function ShowMessageBox(appInfo As AirAppInfo)
        Dim msg As New frmNoDisturbMessageBox
        msg.lblAppName.Text = appInfo.Name
        #Disable Warning BC42016
        msg.picAppIcon.Image = appInfo.Icon
        #Enable Warning BC42016
        Return msg.ShowDialog(MainForm.Instance)
    End Function

End Class
