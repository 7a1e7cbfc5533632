''' <summary>
''' A small borderless tip beside the floating notification window, telling that nothing is there
''' yet. BringForm places it and shows it without taking the focus.
''' </summary>
Public Class frmFloatingEmptyGuide
    Inherits tbBaseGuiForm

    Public Sub New()
        Me.InitializeComponent()
        Me.lblMsg.Text = GetMultiLanguage("floating_empty_guide", "No new notifications.")
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Public Sub BringForm(ByVal rect As Rectangle)
        Me.Bounds = rect
        If Not Me.Visible Then Me.Show()
        Me.BringToFront()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFloatingEmptyGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(160, 60)
        Me.Controls.Add(Me.lblMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFloatingEmptyGuide"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblMsg As System.Windows.Forms.Label

End Class
