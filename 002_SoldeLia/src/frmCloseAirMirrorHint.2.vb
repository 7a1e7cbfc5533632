''' <summary>
''' Shows a modal choice dialog for an AirMirror session. Each button stores its choice in Selected
''' and closes the dialog with DialogResult OK, and the checkbox copies its state into NoHint, so
''' callers read both after ShowDialog returns. The constructor puts mode-specific translated text
''' into the warning label, and dragging the top panel moves the form.
''' </summary>
Public Class frmCloseAirMirrorHint

    Public ReadOnly Property Selected As String
    ''' <summary>
    ''' True when "don't ask again" is ticked.
    ''' </summary>
    Public ReadOnly Property NoHint As Boolean

    Public Sub New(airmirrorMode As quameVik.Android.AirMirrorMode)
        InitializeComponent()
        ApplyLanguage()

        ' Lower-casing makes the check ignore case, so a mode named "Record" picks the first
        ' translated text and every other mode picks the second.
        Dim mode = airmirrorMode.ToString.ToLower
        lblWarning.Text = lblWarning.Text.Replace("{mode}", If(mode = "record", TranslateData("录制"), TranslateData("投屏")))

    End Sub

    Private Sub btnKeepAlive_Click(sender As Object, e As EventArgs) Handles btnKeepAlive.Click

        ' Selected is read-only, so the handler writes its backing field; the value stays Nothing
        ' if the dialog closes any other way.
        Me._Selected = "KeepAlive"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Both close buttons give the same result.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click, btnDirectClose.Click

        Me._Selected = "Close"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cbNoHint_CheckedChanged(sender As Object, e As EventArgs) Handles cbNoHint.CheckedChanged
        ' NoHint follows every toggle, so the caller sees the checkbox state from when the dialog
        ' closed.
        Me._NoHint = cbNoHint.Checked
    End Sub

#Region "实现鼠标拖动"

    Private dragging As Boolean = False
    Private MouseDownPoint As Point

    Private Sub InitMouseMove()
        AddHandler pnlTop.MouseDown, AddressOf frm_MouseDown
        AddHandler pnlTop.MouseMove, AddressOf frm_MouseMove
        AddHandler pnlTop.MouseUp, AddressOf frm_MouseUp
    End Sub

    Private Sub frm_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            dragging = True
            ' The grab offset is relative to pnlTop.
            MouseDownPoint = e.Location
        End If
    End Sub

    Private Sub frm_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        If Me.dragging Then
            Dim p As Point = PointToScreen(e.Location)
            ' The grab offset is subtracted so the grabbed spot stays under the cursor: a press at
            ' (10,5) with a converted point of (300,200) puts the form at (290,195).
            Me.Location = New Point(p.X - Me.MouseDownPoint.X, p.Y - Me.MouseDownPoint.Y)
        End If

    End Sub

    Private Sub frm_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only releasing the left button ends the drag, which matches how MouseDown starts it.
            dragging = False
        End If
    End Sub

#End Region

End Class
