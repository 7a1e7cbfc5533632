<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAirImeUSBGuide
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If disposing Then
            RemoveHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
            RemoveHandler UsbManager.Manager.OnUsbStateChanged, AddressOf OnUsbStateChanged
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '检查控件的程序所必需的。
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picAutoSwitch = New quameVik.Components.tbPictureBox()
        Me.lblTitle = New System.Windows.Forms.LinkLabel()
        Me.lblSubTitle = New System.Windows.Forms.LinkLabel()
        Me.btnHint = New quameVik.Components.tbButton()
        Me.picConnecting = New quameVik.Components.tbPictureBox()
        Me.btnSkip = New quameVik.Components.tbButton()
        Me.btnStartUSB = New quameVik.Components.tbButton()
        CType(Me.picAutoSwitch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picAutoSwitch
        '
        Me.picAutoSwitch.BackColor = System.Drawing.Color.Transparent
        Me.picAutoSwitch.Location = New System.Drawing.Point(379, 25)
        Me.picAutoSwitch.Name = "picAutoSwitch"
        Me.picAutoSwitch.Size = New System.Drawing.Size(523, 400)
        Me.picAutoSwitch.TabIndex = 27
        Me.picAutoSwitch.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.LinkColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(5, 14)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(370, 20)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.TabStop = True
        '
        'lblSubTitle
        '
        Me.lblSubTitle.AutoSize = True
        Me.lblSubTitle.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSubTitle.LinkColor = System.Drawing.Color.Black
        Me.lblSubTitle.Location = New System.Drawing.Point(13, 80)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(0, 20)
        Me.lblSubTitle.TabIndex = 7
        '
        'btnHint
        '
        Me.btnHint.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnHint.ForeColor = System.Drawing.Color.Blue
        Me.btnHint.Location = New System.Drawing.Point(10, 163)
        Me.btnHint.Name = "btnHint"
        Me.btnHint.Size = New System.Drawing.Size(50, 30)
        Me.btnHint.TabIndex = 26
        '
        'picConnecting
        '
        Me.picConnecting.BackColor = System.Drawing.Color.Transparent
        Me.picConnecting.Location = New System.Drawing.Point(128, 349)
        Me.picConnecting.Name = "picConnecting"
        Me.picConnecting.Size = New System.Drawing.Size(127, 119)
        Me.picConnecting.TabIndex = 25
        Me.picConnecting.TabStop = False
        Me.picConnecting.WaitOnLoad = True
        '
        'btnSkip
        '
        Me.btnSkip.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSkip.ForeColor = System.Drawing.Color.Blue
        Me.btnSkip.Location = New System.Drawing.Point(10, 456)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(104, 35)
        Me.btnSkip.TabIndex = 23
        '
        'btnStartUSB
        '
        Me.btnStartUSB.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnStartUSB.Location = New System.Drawing.Point(75, 250)
        Me.btnStartUSB.Name = "btnStartUSB"
        Me.btnStartUSB.Size = New System.Drawing.Size(219, 35)
        Me.btnStartUSB.TabIndex = 14
        '
        'ucAirImeUSBGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.picAutoSwitch)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Controls.Add(Me.btnHint)
        Me.Controls.Add(Me.picConnecting)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnStartUSB)
        Me.Name = "ucAirImeUSBGuide"
        Me.Size = New System.Drawing.Size(924, 540)
        CType(Me.picAutoSwitch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picAutoSwitch As quameVik.Components.tbPictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSubTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHint As quameVik.Components.tbButton
    Friend WithEvents picConnecting As quameVik.Components.tbPictureBox
    Friend WithEvents btnSkip As quameVik.Components.tbButton
    Friend WithEvents btnStartUSB As quameVik.Components.tbButton
End Class
