<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucVNCConnectDevice
    Inherits System.Windows.Forms.UserControl

    'UserControl1 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVNCConnectDevice))
        Me.mcpMoveCloud = New SoldeLia.tbMoveCloudPanelEx()
        Me.picDevice = New System.Windows.Forms.PictureBox()
        Me.lblDeviceName = New System.Windows.Forms.LinkLabel()
        Me.lblLoading = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tmrCountDown = New System.Windows.Forms.Timer(Me.components)
        Me.lblSubText = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.picConnecting = New quameVik.CoreModule.skPictureBox()
        Me.picGifConnecting = New System.Windows.Forms.PictureBox()
        Me.picGifConnecting2 = New System.Windows.Forms.PictureBox()
        CType(Me.picDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGifConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGifConnecting2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mcpMoveCloud
        '
        Me.mcpMoveCloud.BackColor = System.Drawing.Color.Black
        Me.mcpMoveCloud.BackColorInner = System.Drawing.Color.Transparent
        Me.mcpMoveCloud.BorderSize = 0.0!
        Me.mcpMoveCloud.IsCurcleMode = False
        Me.mcpMoveCloud.Location = New System.Drawing.Point(43, 34)
        Me.mcpMoveCloud.Name = "mcpMoveCloud"
        Me.mcpMoveCloud.Radius = 0
        Me.mcpMoveCloud.Size = New System.Drawing.Size(128, 128)
        Me.mcpMoveCloud.TabIndex = 2
        Me.mcpMoveCloud.Visible = False
        '
        'picDevice
        '
        Me.picDevice.BackColor = System.Drawing.Color.Transparent
        Me.picDevice.Image = Global.SoldeLia.My.Resources.Resources.google
        Me.picDevice.InitialImage = Global.SoldeLia.My.Resources.Resources.google
        Me.picDevice.Location = New System.Drawing.Point(44, 26)
        Me.picDevice.Name = "picDevice"
        Me.picDevice.Size = New System.Drawing.Size(128, 137)
        Me.picDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picDevice.TabIndex = 17
        Me.picDevice.TabStop = False
        '
        'lblDeviceName
        '
        Me.lblDeviceName.ActiveLinkColor = System.Drawing.Color.White
        Me.lblDeviceName.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceName.DisabledLinkColor = System.Drawing.Color.White
        Me.lblDeviceName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lblDeviceName.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblDeviceName.LinkColor = System.Drawing.Color.White
        Me.lblDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.lblDeviceName.MaximumSize = New System.Drawing.Size(293, 21)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(293, 21)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "label_device"
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDeviceName.VisitedLinkColor = System.Drawing.Color.White
        '
        'lblLoading
        '
        Me.lblLoading.ActiveLinkColor = System.Drawing.Color.White
        Me.lblLoading.BackColor = System.Drawing.Color.Transparent
        Me.lblLoading.DisabledLinkColor = System.Drawing.Color.White
        Me.lblLoading.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblLoading.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblLoading.LinkColor = System.Drawing.Color.White
        Me.lblLoading.Location = New System.Drawing.Point(44, 155)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(128, 16)
        Me.lblLoading.TabIndex = 13
        Me.lblLoading.TabStop = True
        Me.lblLoading.Text = "Connecting..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLoading.VisitedLinkColor = System.Drawing.Color.White
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = Global.SoldeLia.My.Resources.Resources.iconxianquan22
        Me.PictureBox1.Location = New System.Drawing.Point(58, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'tmrCountDown
        '
        '
        'lblSubText
        '
        Me.lblSubText.BackColor = System.Drawing.Color.Transparent
        Me.lblSubText.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.lblSubText.ForeColor = System.Drawing.Color.White
        Me.lblSubText.Location = New System.Drawing.Point(80, 29)
        Me.lblSubText.Name = "lblSubText"
        Me.lblSubText.Size = New System.Drawing.Size(154, 29)
        Me.lblSubText.TabIndex = 18
        Me.lblSubText.Text = "This device has never been connected"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.BackgroundImage = Global.SoldeLia.My.Resources.Resources.iconerror22
        Me.PictureBox3.Location = New System.Drawing.Point(58, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 19
        Me.PictureBox3.TabStop = False
        '
        'picConnecting
        '
        Me.picConnecting.BackColor = System.Drawing.Color.Transparent
        Me.picConnecting.Location = New System.Drawing.Point(43, 34)
        Me.picConnecting.Name = "picConnecting"
        Me.picConnecting.Prefix = "con2_"
        Me.picConnecting.Size = New System.Drawing.Size(128, 128)
        Me.picConnecting.TabIndex = 20
        Me.picConnecting.Visible = False
        '
        'picGifConnecting
        '
        Me.picGifConnecting.BackColor = System.Drawing.Color.Transparent
        Me.picGifConnecting.Image = CType(resources.GetObject("picGifConnecting.Image"), System.Drawing.Image)
        Me.picGifConnecting.Location = New System.Drawing.Point(43, 34)
        Me.picGifConnecting.Name = "picGifConnecting"
        Me.picGifConnecting.Size = New System.Drawing.Size(128, 128)
        Me.picGifConnecting.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGifConnecting.TabIndex = 21
        Me.picGifConnecting.TabStop = False
        '
        'picGifConnecting2
        '
        Me.picGifConnecting2.BackColor = System.Drawing.Color.Transparent
        Me.picGifConnecting2.Image = CType(resources.GetObject("picGifConnecting2.Image"), System.Drawing.Image)
        Me.picGifConnecting2.Location = New System.Drawing.Point(99, 43)
        Me.picGifConnecting2.Name = "picGifConnecting2"
        Me.picGifConnecting2.Size = New System.Drawing.Size(16, 16)
        Me.picGifConnecting2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGifConnecting2.TabIndex = 22
        Me.picGifConnecting2.TabStop = False
        '
        'ucVNCConnectDevice
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.picGifConnecting2)
        Me.Controls.Add(Me.picGifConnecting)
        Me.Controls.Add(Me.picConnecting)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblLoading)
        Me.Controls.Add(Me.picDevice)
        Me.Controls.Add(Me.lblSubText)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me.mcpMoveCloud)
        Me.DoubleBuffered = True
        Me.Name = "ucVNCConnectDevice"
        Me.Size = New System.Drawing.Size(208, 270)
        CType(Me.picDevice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGifConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGifConnecting2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mcpMoveCloud As tbMoveCloudPanelEx
    Friend WithEvents picDevice As System.Windows.Forms.PictureBox
    Friend WithEvents lblDeviceName As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLoading As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tmrCountDown As System.Windows.Forms.Timer
    Friend WithEvents lblSubText As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents picConnecting As quameVik.CoreModule.skPictureBox
    Friend WithEvents picGifConnecting As PictureBox
    Friend WithEvents picGifConnecting2 As PictureBox
End Class
