''' <summary>
''' Paints a button that shows its parent's pixels behind it instead of a solid background.
''' CreateParams adds a transparent extended window style, and OnPaintBackground copies the part of
''' the parent that lies under the button into the button's background on each paint.
''' </summary>
Public Class TransparentButton
    Inherits quameVik.Components.tbButton

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H20 is the Win32 WS_EX_TRANSPARENT extended style.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property

#Region "透明效果"
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics

        If (e Is Nothing) Then Return

        If (g Is Nothing) Then Return


        Dim sge As System.Windows.Forms.Control = Me

        Dim sd As Integer = sge.Width
        Dim sd1 As Integer = sge.Height
        Dim pd As Control = sge.Parent
        Dim rci As Integer = pd.Width
        Dim rci1 As Integer = pd.Height
        If (rci <= 0) Then Return
        If (pd.IsDisposed) Then Return
        Dim btMp As Bitmap = New Bitmap(rci, rci1)

        If (btMp Is Nothing) Then Return


        pd.DrawToBitmap(btMp, pd.ClientRectangle)
        ' Bitmap rejects a zero or negative size, so each dimension is raised to at least 1.
        If sd <= 0 Then sd = 1
        If sd1 <= 0 Then sd1 = 1
        Dim btNa As Bitmap = New Bitmap(sd, sd1)
        Using gNa As Graphics = System.Drawing.Graphics.FromImage(btNa)
            ' The source is offset by one pixel: a button at Left 10, Top 20, sized 80x30, copies
            ' parent region (11, 21, 79, 29) to point 0,0.
            gNa.DrawImage(btMp, 0, 0, New Rectangle(sge.Left + 1, sge.Top + 1, sge.Width - 1, sge.Height - 1), GraphicsUnit.Pixel)
        End Using
        btMp.Dispose()
        g.DrawImage(btNa, 0, 0)
        btNa.Dispose()

    End Sub
#End Region

End Class
