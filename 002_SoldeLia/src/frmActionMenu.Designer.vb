<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmActionMenu
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnRotate = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnVideo = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnDefinition = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnScreenshot = New SoldeLia.tbMiddleCenterIconButton()
        Me.cmsSaveAS = New quameVik.Components.tbContextMenuStrip()
        Me.smiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiSaveToClip = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuality = New SoldeLia.tbMiddleCenterIconButton()
        Me.cmsQuality = New quameVik.Components.tbContextMenuStrip()
        Me.tsmiHD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLD = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnVolumn = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnLock = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnDown = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnUp = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnZoomIn = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnZoomOut = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnMenu = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnFull = New SoldeLia.tbMiddleCenterIconButton()
        Me.cmsSaveAS.SuspendLayout()
        Me.cmsQuality.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRotate
        '
        Me.btnRotate.BackColor = System.Drawing.Color.Transparent
        Me.btnRotate.CausesValidation = False
        Me.btnRotate.DownImage = Nothing
        Me.btnRotate.Image = Global.SoldeLia.My.Resources.ActionMenu.Rotate
        Me.btnRotate.ImageFixColor = System.Drawing.Color.Empty
        Me.btnRotate.ImageGrayScale = False
        Me.btnRotate.Location = New System.Drawing.Point(5, 5)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.OverColor = System.Drawing.Color.Empty
        Me.btnRotate.OverImage = Nothing
        Me.btnRotate.PushedColor = System.Drawing.Color.Empty
        Me.btnRotate.PushedImage = Nothing
        Me.btnRotate.Size = New System.Drawing.Size(70, 70)
        Me.btnRotate.SizeToImage = False
        Me.btnRotate.TabIndex = 27
        Me.btnRotate.TabStop = False
        Me.btnRotate.Text = "Rotate"
        '
        'btnVideo
        '
        Me.btnVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnVideo.CausesValidation = False
        Me.btnVideo.DownImage = Nothing
        Me.btnVideo.Image = Global.SoldeLia.My.Resources.ActionMenu.Video
        Me.btnVideo.ImageFixColor = System.Drawing.Color.Empty
        Me.btnVideo.ImageGrayScale = False
        Me.btnVideo.Location = New System.Drawing.Point(203, 5)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.OverColor = System.Drawing.Color.Empty
        Me.btnVideo.OverImage = Nothing
        Me.btnVideo.PushedColor = System.Drawing.Color.Empty
        Me.btnVideo.PushedImage = Nothing
        Me.btnVideo.Size = New System.Drawing.Size(70, 70)
        Me.btnVideo.SizeToImage = False
        Me.btnVideo.TabIndex = 28
        Me.btnVideo.TabStop = False
        Me.btnVideo.Text = "Record"
        '
        'btnDefinition
        '
        Me.btnDefinition.BackColor = System.Drawing.Color.Transparent
        Me.btnDefinition.CausesValidation = False
        Me.btnDefinition.DownImage = Nothing
        Me.btnDefinition.Image = Global.SoldeLia.My.Resources.ActionMenu.CameraQualityGrey
        Me.btnDefinition.ImageFixColor = System.Drawing.Color.Empty
        Me.btnDefinition.ImageGrayScale = False
        Me.btnDefinition.Location = New System.Drawing.Point(104, 5)
        Me.btnDefinition.Name = "btnDefinition"
        Me.btnDefinition.OverColor = System.Drawing.Color.Empty
        Me.btnDefinition.OverImage = Nothing
        Me.btnDefinition.PushedColor = System.Drawing.Color.Empty
        Me.btnDefinition.PushedImage = Nothing
        Me.btnDefinition.Size = New System.Drawing.Size(70, 70)
        Me.btnDefinition.SizeToImage = False
        Me.btnDefinition.TabIndex = 29
        Me.btnDefinition.TabStop = False
        Me.btnDefinition.Text = "Definition"
        '
        'btnScreenshot
        '
        Me.btnScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.CausesValidation = False
        Me.btnScreenshot.ContextMenuStrip = Me.cmsSaveAS
        Me.btnScreenshot.DownImage = Nothing
        Me.btnScreenshot.Image = Global.SoldeLia.My.Resources.ActionMenu.Screenshot
        Me.btnScreenshot.ImageFixColor = System.Drawing.Color.Empty
        Me.btnScreenshot.ImageGrayScale = False
        Me.btnScreenshot.Location = New System.Drawing.Point(302, 5)
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.OverColor = System.Drawing.Color.Empty
        Me.btnScreenshot.OverImage = Nothing
        Me.btnScreenshot.PushedColor = System.Drawing.Color.Empty
        Me.btnScreenshot.PushedImage = Nothing
        Me.btnScreenshot.Size = New System.Drawing.Size(70, 70)
        Me.btnScreenshot.SizeToImage = False
        Me.btnScreenshot.TabIndex = 30
        Me.btnScreenshot.TabStop = False
        Me.btnScreenshot.Text = "Screenshot"
        '
        'cmsSaveAS
        '
        Me.cmsSaveAS.AutoSize = False
        Me.cmsSaveAS.BackColor = System.Drawing.Color.White
        Me.cmsSaveAS.BGColor = System.Drawing.Color.LightGray
        Me.cmsSaveAS.Image = Nothing
        Me.cmsSaveAS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiSaveAs, Me.smiOpenFolder, Me.smiSaveToClip})
        Me.cmsSaveAS.Name = "cmsSaveAS"
        Me.cmsSaveAS.ShowCheckMargin = False
        Me.cmsSaveAS.ShowImageMargin = False
        Me.cmsSaveAS.Size = New System.Drawing.Size(120, 60)
        '
        'smiSaveAs
        '
        Me.smiSaveAs.Name = "smiSaveAs"
        Me.smiSaveAs.Size = New System.Drawing.Size(119, 20)
        Me.smiSaveAs.Text = "另存为..."
        '
        'smiOpenFolder
        '
        Me.smiOpenFolder.Name = "smiOpenFolder"
        Me.smiOpenFolder.Size = New System.Drawing.Size(119, 20)
        Me.smiOpenFolder.Text = "打开图片文件夹"
        '
        'smiSaveToClip
        '
        Me.smiSaveToClip.Name = "smiSaveToClip"
        Me.smiSaveToClip.Size = New System.Drawing.Size(119, 20)
        Me.smiSaveToClip.Text = "复制当前截图"
        '
        'btnQuality
        '
        Me.btnQuality.BackColor = System.Drawing.Color.Transparent
        Me.btnQuality.CausesValidation = False
        Me.btnQuality.ContextMenuStrip = Me.cmsQuality
        Me.btnQuality.DownImage = Nothing
        Me.btnQuality.Image = Global.SoldeLia.My.Resources.ActionMenu.Quality
        Me.btnQuality.ImageFixColor = System.Drawing.Color.Empty
        Me.btnQuality.ImageGrayScale = False
        Me.btnQuality.Location = New System.Drawing.Point(401, 5)
        Me.btnQuality.Name = "btnQuality"
        Me.btnQuality.OverColor = System.Drawing.Color.Empty
        Me.btnQuality.OverImage = Nothing
        Me.btnQuality.PushedColor = System.Drawing.Color.Empty
        Me.btnQuality.PushedImage = Nothing
        Me.btnQuality.Size = New System.Drawing.Size(70, 70)
        Me.btnQuality.SizeToImage = False
        Me.btnQuality.TabIndex = 35
        Me.btnQuality.TabStop = False
        Me.btnQuality.Text = "Quality"
        '
        'cmsQuality
        '
        Me.cmsQuality.AutoSize = False
        Me.cmsQuality.BackColor = System.Drawing.Color.White
        Me.cmsQuality.BGColor = System.Drawing.Color.LightGray
        Me.cmsQuality.Image = Nothing
        Me.cmsQuality.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHD, Me.tsmiSD, Me.tsmiLD})
        Me.cmsQuality.Name = "cmsQuality"
        Me.cmsQuality.ShowCheckMargin = False
        Me.cmsQuality.ShowImageMargin = False
        Me.cmsQuality.Size = New System.Drawing.Size(60, 63)
        '
        'tsmiHD
        '
        Me.tsmiHD.Name = "tsmiHD"
        Me.tsmiHD.Size = New System.Drawing.Size(59, 20)
        Me.tsmiHD.Text = "原画"
        '
        'tsmiSD
        '
        Me.tsmiSD.Name = "tsmiSD"
        Me.tsmiSD.Size = New System.Drawing.Size(59, 20)
        Me.tsmiSD.Text = "高清"
        '
        'tsmiLD
        '
        Me.tsmiLD.Name = "tsmiLD"
        Me.tsmiLD.Size = New System.Drawing.Size(59, 20)
        Me.tsmiLD.Text = "标清"
        '
        'btnVolumn
        '
        Me.btnVolumn.BackColor = System.Drawing.Color.Transparent
        Me.btnVolumn.CausesValidation = False
        Me.btnVolumn.DownImage = Nothing
        Me.btnVolumn.Image = Global.SoldeLia.My.Resources.ActionMenu.Volumn
        Me.btnVolumn.ImageFixColor = System.Drawing.Color.Empty
        Me.btnVolumn.ImageGrayScale = False
        Me.btnVolumn.Location = New System.Drawing.Point(500, 5)
        Me.btnVolumn.Name = "btnVolumn"
        Me.btnVolumn.OverColor = System.Drawing.Color.Empty
        Me.btnVolumn.OverImage = Nothing
        Me.btnVolumn.PushedColor = System.Drawing.Color.Empty
        Me.btnVolumn.PushedImage = Nothing
        Me.btnVolumn.Size = New System.Drawing.Size(70, 70)
        Me.btnVolumn.SizeToImage = False
        Me.btnVolumn.TabIndex = 34
        Me.btnVolumn.TabStop = False
        Me.btnVolumn.Text = "Volume"
        '
        'btnLock
        '
        Me.btnLock.BackColor = System.Drawing.Color.Transparent
        Me.btnLock.CausesValidation = False
        Me.btnLock.DownImage = Nothing
        Me.btnLock.Image = Global.SoldeLia.My.Resources.ActionMenu.Lock
        Me.btnLock.ImageFixColor = System.Drawing.Color.Empty
        Me.btnLock.ImageGrayScale = False
        Me.btnLock.Location = New System.Drawing.Point(599, 5)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.OverColor = System.Drawing.Color.Empty
        Me.btnLock.OverImage = Nothing
        Me.btnLock.PushedColor = System.Drawing.Color.Empty
        Me.btnLock.PushedImage = Nothing
        Me.btnLock.Size = New System.Drawing.Size(70, 70)
        Me.btnLock.SizeToImage = False
        Me.btnLock.TabIndex = 33
        Me.btnLock.TabStop = False
        Me.btnLock.Text = "Lock"
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.Transparent
        Me.btnDown.CausesValidation = False
        Me.btnDown.DownImage = Nothing
        Me.btnDown.Image = Global.SoldeLia.My.Resources.ActionMenu.HomeDown
        Me.btnDown.ImageFixColor = System.Drawing.Color.Empty
        Me.btnDown.ImageGrayScale = False
        Me.btnDown.Location = New System.Drawing.Point(698, 5)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.OverColor = System.Drawing.Color.Empty
        Me.btnDown.OverImage = Nothing
        Me.btnDown.PushedColor = System.Drawing.Color.Empty
        Me.btnDown.PushedImage = Nothing
        Me.btnDown.Size = New System.Drawing.Size(70, 70)
        Me.btnDown.SizeToImage = False
        Me.btnDown.TabIndex = 32
        Me.btnDown.TabStop = False
        Me.btnDown.Text = "Volume down"
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.Transparent
        Me.btnUp.CausesValidation = False
        Me.btnUp.DownImage = Nothing
        Me.btnUp.Image = Global.SoldeLia.My.Resources.ActionMenu.BackUp
        Me.btnUp.ImageFixColor = System.Drawing.Color.Empty
        Me.btnUp.ImageGrayScale = False
        Me.btnUp.Location = New System.Drawing.Point(797, 5)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.OverColor = System.Drawing.Color.Empty
        Me.btnUp.OverImage = Nothing
        Me.btnUp.PushedColor = System.Drawing.Color.Empty
        Me.btnUp.PushedImage = Nothing
        Me.btnUp.Size = New System.Drawing.Size(70, 70)
        Me.btnUp.SizeToImage = False
        Me.btnUp.TabIndex = 36
        Me.btnUp.TabStop = False
        Me.btnUp.Text = "Volume up"
        '
        'btnZoomIn
        '
        Me.btnZoomIn.BackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.CausesValidation = False
        Me.btnZoomIn.DownImage = Nothing
        Me.btnZoomIn.Image = Global.SoldeLia.My.Resources.ActionMenu.ZoomIn
        Me.btnZoomIn.ImageFixColor = System.Drawing.Color.Empty
        Me.btnZoomIn.ImageGrayScale = False
        Me.btnZoomIn.Location = New System.Drawing.Point(896, 5)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.OverColor = System.Drawing.Color.Empty
        Me.btnZoomIn.OverImage = Nothing
        Me.btnZoomIn.PushedColor = System.Drawing.Color.Empty
        Me.btnZoomIn.PushedImage = Nothing
        Me.btnZoomIn.Size = New System.Drawing.Size(70, 70)
        Me.btnZoomIn.SizeToImage = False
        Me.btnZoomIn.TabIndex = 37
        Me.btnZoomIn.TabStop = False
        Me.btnZoomIn.Text = "Zoom in"
        '
        'btnZoomOut
        '
        Me.btnZoomOut.BackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.CausesValidation = False
        Me.btnZoomOut.DownImage = Nothing
        Me.btnZoomOut.Image = Global.SoldeLia.My.Resources.ActionMenu.ZoomOut
        Me.btnZoomOut.ImageFixColor = System.Drawing.Color.Empty
        Me.btnZoomOut.ImageGrayScale = False
        Me.btnZoomOut.Location = New System.Drawing.Point(995, 5)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.OverColor = System.Drawing.Color.Empty
        Me.btnZoomOut.OverImage = Nothing
        Me.btnZoomOut.PushedColor = System.Drawing.Color.Empty
        Me.btnZoomOut.PushedImage = Nothing
        Me.btnZoomOut.Size = New System.Drawing.Size(70, 70)
        Me.btnZoomOut.SizeToImage = False
        Me.btnZoomOut.TabIndex = 38
        Me.btnZoomOut.TabStop = False
        Me.btnZoomOut.Text = "Zoom out"
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu.CausesValidation = False
        Me.btnMenu.DownImage = Nothing
        Me.btnMenu.Image = Global.SoldeLia.My.Resources.ActionMenu.Menu
        Me.btnMenu.ImageFixColor = System.Drawing.Color.Empty
        Me.btnMenu.ImageGrayScale = False
        Me.btnMenu.Location = New System.Drawing.Point(1094, 5)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.OverColor = System.Drawing.Color.Empty
        Me.btnMenu.OverImage = Nothing
        Me.btnMenu.PushedColor = System.Drawing.Color.Empty
        Me.btnMenu.PushedImage = Nothing
        Me.btnMenu.Size = New System.Drawing.Size(70, 70)
        Me.btnMenu.SizeToImage = False
        Me.btnMenu.TabIndex = 39
        Me.btnMenu.TabStop = False
        Me.btnMenu.Text = "Menu"
        '
        'btnFull
        '
        Me.btnFull.BackColor = System.Drawing.Color.Transparent
        Me.btnFull.CausesValidation = False
        Me.btnFull.DownImage = Nothing
        Me.btnFull.Image = Global.SoldeLia.My.Resources.ActionMenu.Full
        Me.btnFull.ImageFixColor = System.Drawing.Color.Empty
        Me.btnFull.ImageGrayScale = False
        Me.btnFull.Location = New System.Drawing.Point(1193, 5)
        Me.btnFull.Name = "btnFull"
        Me.btnFull.OverColor = System.Drawing.Color.Empty
        Me.btnFull.OverImage = Nothing
        Me.btnFull.PushedColor = System.Drawing.Color.Empty
        Me.btnFull.PushedImage = Nothing
        Me.btnFull.Size = New System.Drawing.Size(70, 70)
        Me.btnFull.SizeToImage = False
        Me.btnFull.TabIndex = 40
        Me.btnFull.TabStop = False
        Me.btnFull.Text = "Full screen"
        '
        'frmActionMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1263, 80)
        Me.ColorLevel = 4
        Me.Controls.Add(Me.btnFull)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnQuality)
        Me.Controls.Add(Me.btnVolumn)
        Me.Controls.Add(Me.btnLock)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnScreenshot)
        Me.Controls.Add(Me.btnDefinition)
        Me.Controls.Add(Me.btnVideo)
        Me.Controls.Add(Me.btnRotate)
        Me.Name = "frmActionMenu"
        Me.ShadowColor = System.Drawing.Color.Gray
        Me.Text = "frmActionMenu"
        Me.cmsSaveAS.ResumeLayout(False)
        Me.cmsQuality.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRotate As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnVideo As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnDefinition As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnScreenshot As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents cmsSaveAS As quameVik.Components.tbContextMenuStrip
    Friend WithEvents smiSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiSaveToClip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuality As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents cmsQuality As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiHD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVolumn As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnLock As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnDown As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnUp As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnZoomIn As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnZoomOut As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnMenu As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnFull As SoldeLia.tbMiddleCenterIconButton
End Class
