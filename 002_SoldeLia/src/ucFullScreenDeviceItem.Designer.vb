<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucFullScreenDeviceItem
    Inherits System.Windows.Forms.UserControl

    'Control 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlImage = New quameVik.Components.tbPanel()
        Me.lblDeviceName = New quameVik.Components.tbLabel()
        Me.SuspendLayout()
        '
        'pnlImage
        '
        Me.pnlImage.BackColor = System.Drawing.Color.Transparent
        Me.pnlImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pnlImage.Location = New System.Drawing.Point(9, 10)
        Me.pnlImage.Name = "pnlImage"
        Me.pnlImage.SBorderColor = System.Drawing.Color.Empty
        Me.pnlImage.SDrawBorder = False
        Me.pnlImage.SDrawRound = False
        Me.pnlImage.SGradientAngle = 0!
        Me.pnlImage.SGradientColor3 = System.Drawing.Color.Empty
        Me.pnlImage.SGradientEndColor = System.Drawing.Color.Empty
        Me.pnlImage.SGradientEndPosition = 0!
        Me.pnlImage.SGradientFill = False
        Me.pnlImage.SGradientStartColor = System.Drawing.Color.Empty
        Me.pnlImage.SGradientStartPosition = 0!
        Me.pnlImage.SGradientUsingFactor = False
        Me.pnlImage.Size = New System.Drawing.Size(207, 219)
        Me.pnlImage.TabIndex = 0
        '
        'lblDeviceName
        '
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.Dock = System.Windows.Forms.DockStyle.None
        Me.lblDeviceName.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblDeviceName.ForeColor = System.Drawing.Color.White
        Me.lblDeviceName.Location = New System.Drawing.Point(32, 239)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(156, 36)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "Device Name"
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ucFullScreenDeviceItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me.pnlImage)
        Me.Name = "ucFullScreenDeviceItem"
        Me.Size = New System.Drawing.Size(225, 280)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlImage As quameVik.Components.tbPanel
    Friend WithEvents lblDeviceName As quameVik.Components.tbLabel
End Class
