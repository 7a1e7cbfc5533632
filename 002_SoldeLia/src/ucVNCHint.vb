''' <summary>
''' A hint line of the USB connection view (connecting, driver ...).
''' </summary>
Public Class ucVNCHint
    Inherits UserControl

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblHint
        '
        Me.lblHint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHint.Name = "lblHint"
        Me.lblHint.TabIndex = 0
        Me.lblHint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ucVNCHint
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lblHint)
        Me.Name = "ucVNCHint"
        Me.Size = New System.Drawing.Size(360, 30)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblHint As System.Windows.Forms.Label

End Class
