<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAirImeConnecting
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblConnecting = New System.Windows.Forms.Label()
        Me.picConnecting = New System.Windows.Forms.PictureBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblConnecting
        '
        Me.lblConnecting.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblConnecting.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblConnecting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblConnecting.Location = New System.Drawing.Point(244, 174)
        Me.lblConnecting.Name = "lblConnecting"
        Me.lblConnecting.Size = New System.Drawing.Size(270, 23)
        Me.lblConnecting.TabIndex = 0
        Me.lblConnecting.Text = "Connecting, please wait"
        Me.lblConnecting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picConnecting
        '
        Me.picConnecting.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picConnecting.BackColor = System.Drawing.Color.Transparent
        Me.picConnecting.Location = New System.Drawing.Point(333, 95)
        Me.picConnecting.Name = "picConnecting"
        Me.picConnecting.Size = New System.Drawing.Size(93, 67)
        Me.picConnecting.TabIndex = 0
        Me.picConnecting.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlMain.Controls.Add(Me.picConnecting)
        Me.pnlMain.Controls.Add(Me.lblConnecting)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(755, 300)
        Me.pnlMain.TabIndex = 1
        '
        'ucAirImeConnecting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "ucAirImeConnecting"
        Me.Size = New System.Drawing.Size(755, 480)
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblConnecting As Label
    Friend WithEvents picConnecting As PictureBox
    Friend WithEvents pnlMain As Panel
End Class
