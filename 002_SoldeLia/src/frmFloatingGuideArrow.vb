''' <summary>
''' The arrow of the floating transfer guide: a borderless window that paints a down-pointing
''' arrow; the rest of the window is transparent.
''' </summary>
Public Class frmFloatingGuideArrow
    Inherits tbBaseGuiForm

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim w As Integer = Me.ClientSize.Width
        Dim h As Integer = Me.ClientSize.Height
        Dim shaft As Integer = w \ 3
        Dim pts As Point() = {
            New Point(shaft, 0), New Point(w - shaft, 0), New Point(w - shaft, h \ 2),
            New Point(w, h \ 2), New Point(w \ 2, h), New Point(0, h \ 2), New Point(shaft, h \ 2)}
        Using br As New SolidBrush(Color.FromArgb(28, 205, 184))
            e.Graphics.FillPolygon(br, pts)
        End Using
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFloatingGuideArrow
        '
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(40, 48)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFloatingGuideArrow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.ResumeLayout(False)
    End Sub

End Class
