''' <summary>
''' A tool tip shown as a small window beside a control, until Close.
''' </summary>
Public Class ExToolTip
    Inherits Form

    Private ReadOnly mText As String

    ''' <param name="location">Where the tip stands, relative to the control's top-left corner.</param>
    ''' <param name="arrowLeft">How far from the tip's left edge its pointer sits.</param>
    Public Sub New(ByVal text As String, ByVal owner As Control, ByVal location As Point, ByVal arrowLeft As Integer)
        mText = If(text, "")
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
        Me.BackColor = Color.FromArgb(64, 64, 64)
        Me.ForeColor = Color.White
        Me.ArrowLeft = arrowLeft
        Dim sz As Size = TextRenderer.MeasureText(mText, Me.Font)
        Me.ClientSize = New Size(sz.Width + 12, sz.Height + 12)
        If owner IsNot Nothing Then
            Me.Location = owner.PointToScreen(location)
        Else
            Me.Location = location
        End If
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
