''' <summary>
''' A tool tip shown as a small window beside a control, until Close.
''' </summary>
Public Class ExToolTip
    Inherits Form

    Private ReadOnly mText As String
    Private ReadOnly mOwner As Control
    Private ReadOnly mArrowLeft As Integer

    ''' <param name="location">Where the tip stands when it has no control; a control's tip stands just below
    ''' it, on the control's screen, and shows only while the control does.</param>
    ''' <param name="arrowLeft">How far from the tip's left edge its pointer sits; where the tip moves to stay on
    ''' the screen, the pointer stays under the control's middle.</param>
    Public Sub New(ByVal text As String, ByVal owner As Control, ByVal location As Point, ByVal arrowLeft As Integer)
        mText = If(text, "")
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
        Me.BackColor = Color.FromArgb(64, 64, 64)
        Me.ForeColor = Color.White
        Me.ArrowLeft = arrowLeft
        mArrowLeft = arrowLeft
        Dim sz As Size = TextRenderer.MeasureText(mText, Me.Font)
        Me.ClientSize = New Size(sz.Width + 12, sz.Height + 12)
        mOwner = owner
        If owner Is Nothing Then
            Me.Location = location
        Else
            AddHandler owner.VisibleChanged, Sub(s, e) If Not Me.IsDisposed Then Me.Visible = owner.Visible
        End If
    End Sub

    Protected Overrides Sub SetVisibleCore(value As Boolean)
        If value AndAlso mOwner IsNot Nothing Then
            value = mOwner.Visible
            If value Then PlaceByOwner()
        End If
        MyBase.SetVisibleCore(value)
    End Sub

    ''' <summary>
    ''' Its pointer under the control's middle, the tip just below the control, kept inside the screen.
    ''' </summary>
    Private Sub PlaceByOwner()
        Dim bounds As Rectangle = mOwner.RectangleToScreen(mOwner.ClientRectangle)
        Dim area As Rectangle = Screen.FromControl(mOwner).WorkingArea
        Dim middle As Integer = bounds.Left + bounds.Width \ 2 - 3
        Dim left As Integer = Math.Max(area.Left, Math.Min(middle - Math.Min(mArrowLeft, Me.Width - 6), area.Right - Me.Width))
        Me.ArrowLeft = middle - left
        Me.Location = New Point(left, Math.Max(area.Top, Math.Min(bounds.Bottom + 2, area.Bottom - Me.Height)))
    End Sub

    Private Property ArrowLeft As Integer

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        TextRenderer.DrawText(e.Graphics, mText, Me.Font, New Rectangle(6, 4, Me.ClientSize.Width - 12, Me.ClientSize.Height - 8), Me.ForeColor)
        Dim x As Integer = Math.Max(0, Math.Min(Me.ArrowLeft, Me.ClientSize.Width - 6))
        Using br As New SolidBrush(Color.FromArgb(28, 205, 184))
            e.Graphics.FillRectangle(br, x, 0, 6, 2)
        End Using
    End Sub

End Class
