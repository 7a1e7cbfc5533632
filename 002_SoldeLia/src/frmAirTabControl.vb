''' <summary>
''' The window whose tab strip (AirTabControl) holds the mirroring windows; the window shown on a
''' tab fills the area below the strip.
''' </summary>
Public Class frmAirTabControl
    Inherits tbBaseGuiForm

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabControl = New AirTabControl()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'tabControl
        '
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabControl.Name = "tabControl"
        Me.tabControl.Size = New System.Drawing.Size(800, 32)
        Me.tabControl.TabIndex = 0
        '
        'pnlContent
        '
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.TabIndex = 1
        '
        'frmAirTabControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.tabControl)
        Me.Name = "frmAirTabControl"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents tabControl As AirTabControl
    Friend WithEvents pnlContent As System.Windows.Forms.Panel

End Class
