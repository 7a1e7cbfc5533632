''' <summary>
''' A clickable cell that shows one face string centred and raises ItemSelected with that string
''' when clicked. The constructor sizes the control to the measured text plus padding. The hover,
''' move and leave handlers set two flags and invalidate, so OnPaint draws the border in Aqua, or in
''' BlueViolet while the left button is held.
''' </summary>
Public Class CtrlFaceItem
    Inherits Control

    Private fFont As Font
    Private Text_ As String
    Private IsMouseOver As Boolean
    Private IsMouseDown As Boolean

    ''' <summary>
    ''' Raised on every mouse click, carrying the text given to the constructor.
    ''' </summary>
    Public Event ItemSelected As ItemSelectedHandler
    Public Delegate Sub ItemSelectedHandler(ByVal faceString As String)

    Public Sub New(ByVal faceString As String)
        Me.Text_ = faceString
        ' The font is captured once here, so later changes to Font reach neither measuring nor
        ' painting.
        Me.fFont = Me.Font
        ' A cell big enough to show and click the face; the picker's rows and columns size to it.
        Me.MinimumSize = TextRenderer.MeasureText(faceString, Me.fFont) + New Size(16, 12)
        Me.Size = Me.MinimumSize
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Not String.IsNullOrEmpty(Text_) Then
            ' The text is always drawn; the border is drawn only while the mouse is over the control.
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            Using sf As New StringFormat()
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(Text_, fFont, Brushes.AliceBlue, Me.ClientRectangle, sf)
            End Using

            If IsMouseOver Then
                If Me.IsMouseDown Then
                    ' The border follows ClientRectangle; 2 is taken off so the right and bottom
                    ' edges stay inside.
                    e.Graphics.DrawRectangle(Pens.BlueViolet, New Rectangle(Me.ClientRectangle.X, Me.ClientRectangle.Y, Me.ClientRectangle.Width - 2, Me.ClientRectangle.Height - 2))
                Else
                    e.Graphics.DrawRectangle(Pens.Aqua, New Rectangle(Me.ClientRectangle.X, Me.ClientRectangle.Y, Me.ClientRectangle.Width - 2, Me.ClientRectangle.Height - 2))
                End If

            End If
        End If
    End Sub

    Protected Sub OnMyMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseClick
        RaiseEvent ItemSelected(Me.Text_)
    End Sub

    Protected Sub OnMyMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        ' Only mouse movement updates this flag: a press with no move after it leaves it unset,
        ' and the first move after release clears it.
        Me.IsMouseDown = e.Button = System.Windows.Forms.MouseButtons.Left
        Me.Invalidate()
    End Sub

    Protected Sub OnMyMouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseHover
        ' MouseHover fires only after the pointer rests, so the border appears after a short
        ' delay.
        Me.IsMouseOver = True
        Me.Invalidate()
    End Sub

    Protected Sub OnMyMouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        ' Leaving clears the hover flag but not IsMouseDown; the next move resets that flag.
        Me.IsMouseOver = False
        Me.Invalidate()
    End Sub


End Class
