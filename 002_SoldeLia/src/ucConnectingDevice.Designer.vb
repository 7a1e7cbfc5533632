Imports quameVik.Components
Imports quameVik.Android
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucConnectingDevice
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
        Me.lblConnecting = New System.Windows.Forms.Label()
        Me.picConnecting = New System.Windows.Forms.PictureBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.picConnectPcPhone = New System.Windows.Forms.PictureBox()
        Me.tmrCountDown = New System.Windows.Forms.Timer(Me.components)
        Me.lblSubText = New System.Windows.Forms.LinkLabel()
        Me.btnCancel = New quameVik.Components.tbButton()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.picConnectPcPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblConnecting
        '
        Me.lblConnecting.AutoEllipsis = True
        Me.lblConnecting.AutoSize = True
        Me.lblConnecting.BackColor = System.Drawing.Color.Transparent
        Me.lblConnecting.Dock = System.Windows.Forms.DockStyle.None
        Me.lblConnecting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.lblConnecting.Location = New System.Drawing.Point(50, 8)
        Me.lblConnecting.Name = "lblConnecting"
        Me.lblConnecting.Padding = New System.Windows.Forms.Padding(1)
        Me.lblConnecting.Size = New System.Drawing.Size(125, 36)
        Me.lblConnecting.TabIndex = 20
        Me.lblConnecting.Text = "正在启动AirMirror应用镜像..."
        Me.lblConnecting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picConnecting
        '
        Me.picConnecting.Location = New System.Drawing.Point(-1, 1)
        Me.picConnecting.Name = "picConnecting"
        Me.picConnecting.Size = New System.Drawing.Size(35, 35)
        Me.picConnecting.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picConnecting.TabIndex = 9
        Me.picConnecting.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.picConnectPcPhone)
        Me.pnlMain.Controls.Add(Me.lblSubText)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.lblConnecting)
        Me.pnlMain.Controls.Add(Me.picConnecting)
        Me.pnlMain.Location = New System.Drawing.Point(0, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(233, 47)
        Me.pnlMain.TabIndex = 20
        Me.pnlMain.TabStop = True
        '
        'picConnectPcPhone
        '
        Me.picConnectPcPhone.BackgroundImage = Global.SoldeLia.My.Resources.Resources.laptop_smartphone
        Me.picConnectPcPhone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picConnectPcPhone.Location = New System.Drawing.Point(8, 12)
        Me.picConnectPcPhone.Name = "picConnectPcPhone"
        Me.picConnectPcPhone.Size = New System.Drawing.Size(31, 23)
        Me.picConnectPcPhone.TabIndex = 20
        Me.picConnectPcPhone.TabStop = False
        '
        'tmrCountDown
        '
        '
        'lblSubText
        '
        Me.lblSubText.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblSubText.Font = New System.Drawing.Font("Microsoft YaHei UI", 11.0!)
        Me.lblSubText.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblSubText.LinkColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblSubText.Location = New System.Drawing.Point(50, 26)
        Me.lblSubText.Name = "lblSubText"
        Me.lblSubText.Size = New System.Drawing.Size(92, 18)
        Me.lblSubText.TabIndex = 1
        Me.lblSubText.TabStop = True
        Me.lblSubText.Text = "0秒内连接失败"
        Me.lblSubText.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DefaultBackgroundImage = Nothing
        Me.btnCancel.FadeColor = System.Drawing.Color.Transparent
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft YaHei UI", 11.0!)
        Me.btnCancel.ForeColor = quameVik.Android.quameVikSetting.DEFAULT_RED
        Me.btnCancel.Highlight = System.Drawing.Color.Transparent
        Me.btnCancel.sDrawRounded = False
        Me.btnCancel.sDWidth = 102
        Me.btnCancel.Style = quameVik.Components.uStyle.Normal
        Me.btnCancel.Text = "取消投屏"
        '
        'ucConnectingDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "ucConnectingDevice"
        Me.Size = New System.Drawing.Size(233, 52)
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picConnectPcPhone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblConnecting As Label
    Friend WithEvents picConnecting As PictureBox
    Friend WithEvents pnlMain As Panel
    Friend WithEvents picConnectPcPhone As PictureBox
    Friend WithEvents tmrCountDown As Timer
    Friend WithEvents lblSubText As LinkLabel
    Friend WithEvents btnCancel As tbButton
End Class
