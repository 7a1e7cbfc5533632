<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAirMirrorControl
	'UserControl 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> _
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
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAirMirrorControl))
        Me.pnlFunction = New System.Windows.Forms.Panel()
        Me.btnTask = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnInput = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnMenu = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnHome = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnBack = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnScreenshot = New SoldeLia.tbMiddleCenterIconButton()
        Me.pbScreenImage = New quameVik.CoreModule.skPictureBox()
        Me.cmsSaveAS = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.smiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFull = New SoldeLia.tbMiddleCenterIconButton()
        Me.txtInputBox = New System.Windows.Forms.TextBox()
        Me.timInputFocus = New System.Windows.Forms.Timer(Me.components)
        Me.smiSaveToClip = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDefinition = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnVideo = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnMore = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnRotate = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnFileManagement = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnClipBoard = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnQuality = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnZoomOut = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnZoomIn = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnOrigin = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnFit = New SoldeLia.tbMiddleCenterIconButton()
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.tlpTools = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDone = New quameVik.Components.tbButton()
        Me.rdbRectangle = New quameVik.Components.tbRadioButton()
        Me.btnUndo = New quameVik.Components.tbButton()
        Me.rdbCircle = New quameVik.Components.tbRadioButton()
        Me.rdbArrow = New quameVik.Components.tbRadioButton()
        Me.rdbPen = New quameVik.Components.tbRadioButton()
        Me.rdbText = New quameVik.Components.tbRadioButton()
        Me.btnDiscard = New quameVik.Components.tbButton()
        Me.pnlAnnotation = New quameVik.Components.tbPanel()
        Me.picAnnotationSeperator = New quameVik.Components.tbPictureBox()
        Me.tmrLongPress = New System.Windows.Forms.Timer(Me.components)
        Me.btnGesture = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnListening = New SoldeLia.tbMiddleCenterIconButton()
        Me.picLoading = New quameVik.Components.tbAnimatePictureBox()
        Me.pnlGuideBluetooth = New quameVik.Components.tbPanel()
        Me.lblBluetoothDescription = New System.Windows.Forms.LinkLabel()
        Me.lnkBluetoothFail = New System.Windows.Forms.LinkLabel()
        Me.chkNotPromptBluetooth = New quameVik.Components.tbCheckBox()
        Me.btnMirroringOnlyBluetooth = New quameVik.Components.tbButton()
        Me.picBluetoothVedio = New quameVik.Components.tbPictureBox()
        Me.lblBluetooth = New System.Windows.Forms.Label()
        Me.pnlGuideTouch = New quameVik.Components.tbPanel()
        Me.lblAssistiveTouchDescription = New System.Windows.Forms.LinkLabel()
        Me.chkNotPromptTouch = New System.Windows.Forms.LinkLabel()
        Me.btnDoneTouch = New quameVik.Components.tbButton()
        Me.picTouchVedio = New quameVik.Components.tbPictureBox()
        Me.lblAssistiveTouch = New System.Windows.Forms.Label()
        Me.pnlGuideLock = New quameVik.Components.tbPanel()
        Me.lblGuideLockDescription = New System.Windows.Forms.LinkLabel()
        Me.chkNotPromptLock = New System.Windows.Forms.LinkLabel()
        Me.btnDoneLock = New quameVik.Components.tbButton()
        Me.picLockVedio = New quameVik.Components.tbPictureBox()
        Me.lblGuideLock = New System.Windows.Forms.Label()
        Me.pnlGuideBLE = New quameVik.Components.tbPanel()
        Me.lblLackOfBLE = New System.Windows.Forms.LinkLabel()
        Me.chkNotPromptBLE = New quameVik.Components.tbCheckBox()
        Me.btnMirroringOnlyBLE = New quameVik.Components.tbButton()
        Me.lnkStartControl = New System.Windows.Forms.LinkLabel()
        Me.lnkBLEProduct1 = New System.Windows.Forms.LinkLabel()
        Me.picBluetooth = New quameVik.Components.tbPictureBox()
        Me.lblBLE = New System.Windows.Forms.Label()
        Me.pnlGuideAndroidInstallAddon = New quameVik.Components.tbPanel()
        Me.lblAndroidInstallAddonText = New System.Windows.Forms.LinkLabel()
        Me.btnAndroidInstallAddon = New quameVik.Components.tbButton()
        Me.picInstallAddon = New quameVik.Components.tbPictureBox()
        Me.lblAndroidInstallAddonTitle = New System.Windows.Forms.Label()
        Me.pnlGuideAndroidAddonPermision = New quameVik.Components.tbPanel()
        Me.lblGuideAndroidAddonAuthText = New System.Windows.Forms.LinkLabel()
        Me.btnGuideAndroidAddonAuth = New quameVik.Components.tbButton()
        Me.picGuideAndroidAddonAuth = New quameVik.Components.tbPictureBox()
        Me.lblGuideAndroidAddonAuthTitle = New System.Windows.Forms.Label()
        Me.chkInstallAddon = New System.Windows.Forms.LinkLabel()
        Me.pnlGuidePointerClose = New quameVik.Components.tbPanel()
        Me.picPointerCloseGif3 = New quameVik.Components.tbPictureBox()
        Me.picPointerCloseGif2 = New quameVik.Components.tbPictureBox()
        Me.lblPointerCloseDescription3 = New System.Windows.Forms.LinkLabel()
        Me.lblPointerCloseDescription2 = New System.Windows.Forms.LinkLabel()
        Me.lblPointerCloseDescription = New System.Windows.Forms.LinkLabel()
        Me.chkPointerCloseNoRemind = New System.Windows.Forms.LinkLabel()
        Me.btnPointerCloseDone = New quameVik.Components.tbButton()
        Me.picPointerCloseGif = New quameVik.Components.tbPictureBox()
        Me.lblPointerCloseTitle = New System.Windows.Forms.Label()
        Me.pnlReleaseMouse = New quameVik.Components.tbPanel()
        Me.picAlert = New quameVik.Components.tbPictureBox()
        Me.lblReleaseMouse = New System.Windows.Forms.Label()
        Me.tmrReleaseCursor = New System.Windows.Forms.Timer(Me.components)
        Me.pnlGuideBluetoothCast = New quameVik.Components.tbPanel()
        Me.lnkBlueToothGuideCastText = New System.Windows.Forms.LinkLabel()
        Me.lnkBluetoothCastGuide = New System.Windows.Forms.LinkLabel()
        Me.chkNoReminderBluetoothCast = New quameVik.Components.tbCheckBox()
        Me.btnDoneBluetoothGuideCast = New quameVik.Components.tbButton()
        Me.picBluetoothCast = New quameVik.Components.tbPictureBox()
        Me.lblBluetoothGuideCastTitle = New System.Windows.Forms.Label()
        Me.btnStartControl = New quameVik.Components.tbButton()
        Me.pnlFunction.SuspendLayout()
        CType(Me.pbScreenImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSaveAS.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.tlpTools.SuspendLayout()
        Me.pnlAnnotation.SuspendLayout()
        CType(Me.picAnnotationSeperator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideBluetooth.SuspendLayout()
        CType(Me.picBluetoothVedio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideTouch.SuspendLayout()
        CType(Me.picTouchVedio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideLock.SuspendLayout()
        CType(Me.picLockVedio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideBLE.SuspendLayout()
        CType(Me.picBluetooth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideAndroidInstallAddon.SuspendLayout()
        CType(Me.picInstallAddon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideAndroidAddonPermision.SuspendLayout()
        CType(Me.picGuideAndroidAddonAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuidePointerClose.SuspendLayout()
        CType(Me.picPointerCloseGif3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPointerCloseGif2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPointerCloseGif, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReleaseMouse.SuspendLayout()
        CType(Me.picAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGuideBluetoothCast.SuspendLayout()
        CType(Me.picBluetoothCast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFunction
        '
        Me.pnlFunction.Controls.Add(Me.btnTask)
        Me.pnlFunction.Controls.Add(Me.btnInput)
        Me.pnlFunction.Controls.Add(Me.btnMenu)
        Me.pnlFunction.Controls.Add(Me.btnHome)
        Me.pnlFunction.Controls.Add(Me.btnBack)
        Me.pnlFunction.Controls.Add(Me.btnScreenshot)
        Me.pnlFunction.Location = New System.Drawing.Point(-1000, 0)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(919, 30)
        Me.pnlFunction.TabIndex = 3
        Me.pnlFunction.Visible = False
        '
        'btnTask
        '
        Me.btnTask.BorderSize = 0
        Me.btnTask.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTask.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnTask.Image = CType(resources.GetObject("btnTask.Image"), System.Drawing.Image)
        Me.btnTask.Location = New System.Drawing.Point(277, 0)
        Me.btnTask.Name = "btnTask"
        Me.btnTask.OverImage = Nothing
        Me.btnTask.OverImageColor = System.Drawing.Color.Empty
        Me.btnTask.PressImage = Nothing
        Me.btnTask.RoundEnd = quameVik.Components.RoundStyle.All
        Me.btnTask.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnTask.Size = New System.Drawing.Size(46, 30)
        Me.btnTask.TabIndex = 41
        Me.btnTask.Text = "Recent"
        Me.btnTask.UseVisualStyleBackColor = True
        '
        'btnInput
        '
        Me.btnInput.BorderSize = 0
        Me.btnInput.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInput.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnInput.Image = CType(resources.GetObject("btnInput.Image"), System.Drawing.Image)
        Me.btnInput.Location = New System.Drawing.Point(184, 0)
        Me.btnInput.Name = "btnInput"
        Me.btnInput.OverImage = Nothing
        Me.btnInput.OverImageColor = System.Drawing.Color.Empty
        Me.btnInput.PressImage = Nothing
        Me.btnInput.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnInput.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnInput.Size = New System.Drawing.Size(46, 30)
        Me.btnInput.TabIndex = 43
        Me.btnInput.Text = "Keys"
        Me.btnInput.UseVisualStyleBackColor = True
        '
        'btnMenu
        '
        Me.btnMenu.BorderSize = 0
        Me.btnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMenu.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
        Me.btnMenu.Location = New System.Drawing.Point(738, 0)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.OverImage = Nothing
        Me.btnMenu.OverImageColor = System.Drawing.Color.Empty
        Me.btnMenu.PressImage = Nothing
        Me.btnMenu.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnMenu.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnMenu.Size = New System.Drawing.Size(46, 30)
        Me.btnMenu.TabIndex = 44
        Me.btnMenu.UseVisualStyleBackColor = True
        '
        'btnHome
        '
        Me.btnHome.BorderSize = 0
        Me.btnHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHome.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnHome.Image = CType(resources.GetObject("btnHome.Image"), System.Drawing.Image)
        Me.btnHome.Location = New System.Drawing.Point(831, 0)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.OverImage = Nothing
        Me.btnHome.OverImageColor = System.Drawing.Color.Empty
        Me.btnHome.PressImage = Nothing
        Me.btnHome.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnHome.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnHome.Size = New System.Drawing.Size(46, 30)
        Me.btnHome.TabIndex = 45
        Me.btnHome.Text = "Home"
        Me.btnHome.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.BorderSize = 0
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBack.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.Location = New System.Drawing.Point(645, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.OverImage = Nothing
        Me.btnBack.OverImageColor = System.Drawing.Color.Empty
        Me.btnBack.PressImage = Nothing
        Me.btnBack.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnBack.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnBack.Size = New System.Drawing.Size(46, 30)
        Me.btnBack.TabIndex = 46
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnScreenshot
        '
        Me.btnScreenshot.BorderSize = 0
        Me.btnScreenshot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScreenshot.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.Image = CType(resources.GetObject("btnScreenshot.Image"), System.Drawing.Image)
        Me.btnScreenshot.Location = New System.Drawing.Point(0, 0)
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.OverImage = Nothing
        Me.btnScreenshot.OverImageColor = System.Drawing.Color.Empty
        Me.btnScreenshot.PressImage = Nothing
        Me.btnScreenshot.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnScreenshot.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnScreenshot.Size = New System.Drawing.Size(46, 30)
        Me.btnScreenshot.TabIndex = 54
        Me.btnScreenshot.Text = "Shot"
        Me.btnScreenshot.UseVisualStyleBackColor = True
        '
        'pbScreenImage
        '
        Me.pbScreenImage.BackColor = System.Drawing.Color.Transparent
        Me.pbScreenImage.ContextMenuStrip = Me.cmsSaveAS
        Me.pbScreenImage.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pbScreenImage.Location = New System.Drawing.Point(97, 96)
        Me.pbScreenImage.Name = "pbScreenImage"
        Me.pbScreenImage.Size = New System.Drawing.Size(68, 26)
        Me.pbScreenImage.TabIndex = 0
        Me.pbScreenImage.TabStop = False
        '
        'cmsSaveAS
        '
        Me.cmsSaveAS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiSaveAs, Me.smiOpenFolder})
        Me.cmsSaveAS.Name = "tbContextMenuStrip1"
        Me.cmsSaveAS.Size = New System.Drawing.Size(143, 48)
        '
        'smiSaveAs
        '
        Me.smiSaveAs.Name = "smiSaveAs"
        Me.smiSaveAs.Size = New System.Drawing.Size(142, 22)
        Me.smiSaveAs.Text = "另存为"
        '
        'smiOpenFolder
        '
        Me.smiOpenFolder.Name = "smiOpenFolder"
        Me.smiOpenFolder.Size = New System.Drawing.Size(142, 22)
        Me.smiOpenFolder.Text = "打开文件所在文件夹"
        '
        'btnFull
        '
        Me.btnFull.BorderSize = 0
        Me.btnFull.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFull.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnFull.Image = CType(resources.GetObject("btnFull.Image"), System.Drawing.Image)
        Me.btnFull.Location = New System.Drawing.Point(-500, 3)
        Me.btnFull.Name = "btnFull"
        Me.btnFull.OverImage = Nothing
        Me.btnFull.OverImageColor = System.Drawing.Color.Empty
        Me.btnFull.PressImage = Nothing
        Me.btnFull.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnFull.RoundStart = quameVik.Components.RoundStyle.All
        Me.btnFull.Size = New System.Drawing.Size(46, 27)
        Me.btnFull.TabIndex = 21
        Me.btnFull.Text = "Full"
        Me.btnFull.UseVisualStyleBackColor = True
        Me.btnFull.Visible = False
        '
        'txtInputBox
        '
        Me.txtInputBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.txtInputBox.Location = New System.Drawing.Point(200, 200)
        Me.txtInputBox.Name = "txtInputBox"
        Me.txtInputBox.Size = New System.Drawing.Size(100, 21)
        Me.txtInputBox.TabIndex = 1
        '
        'timInputFocus
        '
        '
        'smiSaveToClip
        '
        '
        'btnDefinition
        '
        Me.btnDefinition.BorderSize = 0
        Me.btnDefinition.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDefinition.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnDefinition.Image = CType(resources.GetObject("btnDefinition.Image"), System.Drawing.Image)
        Me.btnDefinition.Location = New System.Drawing.Point(46, 0)
        Me.btnDefinition.Name = "btnDefinition"
        Me.btnDefinition.OverImage = Nothing
        Me.btnDefinition.OverImageColor = System.Drawing.Color.Empty
        Me.btnDefinition.PressImage = Nothing
        Me.btnDefinition.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnDefinition.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnDefinition.Size = New System.Drawing.Size(46, 30)
        Me.btnDefinition.TabIndex = 26
        Me.btnDefinition.UseVisualStyleBackColor = True
        '
        'btnVideo
        '
        Me.btnVideo.BorderSize = 0
        Me.btnVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVideo.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnVideo.Image = CType(resources.GetObject("btnVideo.Image"), System.Drawing.Image)
        Me.btnVideo.Location = New System.Drawing.Point(92, 0)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.OverImage = Nothing
        Me.btnVideo.OverImageColor = System.Drawing.Color.Empty
        Me.btnVideo.PressImage = Nothing
        Me.btnVideo.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnVideo.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnVideo.Size = New System.Drawing.Size(46, 30)
        Me.btnVideo.TabIndex = 39
        Me.btnVideo.Text = "Record"
        Me.btnVideo.UseVisualStyleBackColor = True
        '
        'btnMore
        '
        Me.btnMore.BorderSize = 0
        Me.btnMore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMore.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnMore.Image = CType(resources.GetObject("btnMore.Image"), System.Drawing.Image)
        Me.btnMore.Location = New System.Drawing.Point(138, 0)
        Me.btnMore.Name = "btnMore"
        Me.btnMore.OverImage = Nothing
        Me.btnMore.OverImageColor = System.Drawing.Color.Empty
        Me.btnMore.PressImage = Nothing
        Me.btnMore.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnMore.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnMore.Size = New System.Drawing.Size(46, 30)
        Me.btnMore.TabIndex = 40
        Me.btnMore.UseVisualStyleBackColor = True
        '
        'btnRotate
        '
        Me.btnRotate.BorderSize = 0
        Me.btnRotate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRotate.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnRotate.Image = CType(resources.GetObject("btnRotate.Image"), System.Drawing.Image)
        Me.btnRotate.Location = New System.Drawing.Point(322, 0)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.OverImage = Nothing
        Me.btnRotate.OverImageColor = System.Drawing.Color.Empty
        Me.btnRotate.PressImage = Nothing
        Me.btnRotate.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnRotate.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnRotate.Size = New System.Drawing.Size(46, 30)
        Me.btnRotate.TabIndex = 38
        Me.btnRotate.UseVisualStyleBackColor = True
        '
        'btnFileManagement
        '
        Me.btnFileManagement.BorderSize = 0
        Me.btnFileManagement.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileManagement.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnFileManagement.Image = CType(resources.GetObject("btnFileManagement.Image"), System.Drawing.Image)
        Me.btnFileManagement.Location = New System.Drawing.Point(368, 0)
        Me.btnFileManagement.Name = "btnFileManagement"
        Me.btnFileManagement.OverImage = Nothing
        Me.btnFileManagement.OverImageColor = System.Drawing.Color.Empty
        Me.btnFileManagement.PressImage = Nothing
        Me.btnFileManagement.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnFileManagement.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnFileManagement.Size = New System.Drawing.Size(46, 30)
        Me.btnFileManagement.TabIndex = 34
        Me.btnFileManagement.UseVisualStyleBackColor = True
        '
        'btnClipBoard
        '
        Me.btnClipBoard.BorderSize = 0
        Me.btnClipBoard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClipBoard.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnClipBoard.Image = CType(resources.GetObject("btnClipBoard.Image"), System.Drawing.Image)
        Me.btnClipBoard.Location = New System.Drawing.Point(414, 0)
        Me.btnClipBoard.Name = "btnClipBoard"
        Me.btnClipBoard.OverImage = Nothing
        Me.btnClipBoard.OverImageColor = System.Drawing.Color.Empty
        Me.btnClipBoard.PressImage = Nothing
        Me.btnClipBoard.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnClipBoard.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnClipBoard.Size = New System.Drawing.Size(46, 30)
        Me.btnClipBoard.TabIndex = 32
        Me.btnClipBoard.UseVisualStyleBackColor = True
        '
        'btnQuality
        '
        Me.btnQuality.BorderSize = 0
        Me.btnQuality.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQuality.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnQuality.Image = CType(resources.GetObject("btnQuality.Image"), System.Drawing.Image)
        Me.btnQuality.Location = New System.Drawing.Point(230, 0)
        Me.btnQuality.Name = "btnQuality"
        Me.btnQuality.OverImage = Nothing
        Me.btnQuality.OverImageColor = System.Drawing.Color.Empty
        Me.btnQuality.PressImage = Nothing
        Me.btnQuality.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnQuality.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnQuality.Size = New System.Drawing.Size(46, 30)
        Me.btnQuality.TabIndex = 49
        Me.btnQuality.Text = "Quality"
        Me.btnQuality.UseVisualStyleBackColor = True
        '
        'btnZoomOut
        '
        Me.btnZoomOut.BorderSize = 0
        Me.btnZoomOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoomOut.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.Image = CType(resources.GetObject("btnZoomOut.Image"), System.Drawing.Image)
        Me.btnZoomOut.Location = New System.Drawing.Point(460, 0)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.OverImage = Nothing
        Me.btnZoomOut.OverImageColor = System.Drawing.Color.Empty
        Me.btnZoomOut.PressImage = Nothing
        Me.btnZoomOut.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnZoomOut.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnZoomOut.Size = New System.Drawing.Size(46, 30)
        Me.btnZoomOut.TabIndex = 50
        Me.btnZoomOut.UseVisualStyleBackColor = True
        '
        'btnZoomIn
        '
        Me.btnZoomIn.BorderSize = 0
        Me.btnZoomIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnZoomIn.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.Image = CType(resources.GetObject("btnZoomIn.Image"), System.Drawing.Image)
        Me.btnZoomIn.Location = New System.Drawing.Point(506, 0)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.OverImage = Nothing
        Me.btnZoomIn.OverImageColor = System.Drawing.Color.Empty
        Me.btnZoomIn.PressImage = Nothing
        Me.btnZoomIn.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnZoomIn.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnZoomIn.Size = New System.Drawing.Size(46, 30)
        Me.btnZoomIn.TabIndex = 51
        Me.btnZoomIn.UseVisualStyleBackColor = True
        '
        'btnOrigin
        '
        Me.btnOrigin.BorderSize = 0
        Me.btnOrigin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOrigin.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnOrigin.Image = CType(resources.GetObject("btnOrigin.Image"), System.Drawing.Image)
        Me.btnOrigin.Location = New System.Drawing.Point(552, 0)
        Me.btnOrigin.Name = "btnOrigin"
        Me.btnOrigin.OverImage = Nothing
        Me.btnOrigin.OverImageColor = System.Drawing.Color.Empty
        Me.btnOrigin.PressImage = Nothing
        Me.btnOrigin.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnOrigin.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnOrigin.Size = New System.Drawing.Size(46, 30)
        Me.btnOrigin.TabIndex = 52
        Me.btnOrigin.UseVisualStyleBackColor = True
        '
        'btnFit
        '
        Me.btnFit.BorderSize = 0
        Me.btnFit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFit.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnFit.Image = CType(resources.GetObject("btnFit.Image"), System.Drawing.Image)
        Me.btnFit.Location = New System.Drawing.Point(598, 0)
        Me.btnFit.Name = "btnFit"
        Me.btnFit.OverImage = Nothing
        Me.btnFit.OverImageColor = System.Drawing.Color.Empty
        Me.btnFit.PressImage = Nothing
        Me.btnFit.RoundEnd = quameVik.Components.RoundStyle.None
        Me.btnFit.RoundStart = quameVik.Components.RoundStyle.None
        Me.btnFit.Size = New System.Drawing.Size(46, 30)
        Me.btnFit.TabIndex = 53
        Me.btnFit.UseVisualStyleBackColor = True
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.pnlContainer.Controls.Add(Me.tlpTools)
        Me.pnlContainer.Controls.Add(Me.pnlAnnotation)
        Me.pnlContainer.Location = New System.Drawing.Point(-1000, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(0, 30)
        Me.pnlContainer.TabIndex = 1
        Me.pnlContainer.Visible = False
        '
        'tlpTools
        '
        Me.tlpTools.ColumnCount = 10
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpTools.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpTools.Controls.Add(Me.btnDone, 2, 0)
        Me.tlpTools.Controls.Add(Me.rdbRectangle, 3, 0)
        Me.tlpTools.Controls.Add(Me.btnUndo, 0, 0)
        Me.tlpTools.Controls.Add(Me.rdbCircle, 5, 0)
        Me.tlpTools.Controls.Add(Me.rdbArrow, 4, 0)
        Me.tlpTools.Controls.Add(Me.rdbPen, 6, 0)
        Me.tlpTools.Controls.Add(Me.rdbText, 7, 0)
        Me.tlpTools.Controls.Add(Me.btnDiscard, 8, 0)
        Me.tlpTools.Controls.Add(Me.btnDefinition, 1, 0)
        Me.tlpTools.Controls.Add(Me.btnVideo, 2, 0)
        Me.tlpTools.Controls.Add(Me.btnMore, 3, 0)
        Me.tlpTools.Controls.Add(Me.btnRotate, 7, 0)
        Me.tlpTools.Controls.Add(Me.btnFileManagement, 8, 0)
        Me.tlpTools.Controls.Add(Me.btnClipBoard, 9, 0)
        Me.tlpTools.Controls.Add(Me.btnQuality, 5, 0)
        Me.tlpTools.Controls.Add(Me.btnZoomOut, 6, 0)
        Me.tlpTools.Controls.Add(Me.btnZoomIn, 4, 0)
        Me.tlpTools.Controls.Add(Me.btnOrigin, 9, 0)
        Me.tlpTools.Controls.Add(Me.btnFit, 8, 0)
        Me.tlpTools.Controls.Add(Me.btnFull, 3, 0)
        Me.tlpTools.Controls.Add(Me.btnScreenshot, 0, 0)
        Me.tlpTools.Location = New System.Drawing.Point(0, 0)
        Me.tlpTools.Name = "tlpTools"
        Me.tlpTools.RowCount = 1
        Me.tlpTools.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTools.Size = New System.Drawing.Size(0, 30)
        Me.tlpTools.TabIndex = 41
        Me.tlpTools.Visible = False
        '
        'btnDone
        '
        Me.btnDone.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnDone.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnDone.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnDone.DrawBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnDone.DrawFont = Nothing
        Me.btnDone.DrawText = "完成"
        Me.btnDone.DrawTextColor = System.Drawing.Color.White
        Me.btnDone.Location = New System.Drawing.Point(44, 3)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(64, 24)
        Me.btnDone.TabIndex = 27
        Me.btnDone.Visible = False
        '
        'rdbRectangle
        '
        Me.rdbRectangle.BackColor = System.Drawing.Color.White
        Me.rdbRectangle.CheckedImage = CType(resources.GetObject("rdbRectangle.CheckedImage"), System.Drawing.Image)
        Me.rdbRectangle.DrawBackColor = System.Drawing.Color.Transparent
        Me.rdbRectangle.DrawText = Nothing
        Me.rdbRectangle.DrawTextColor = System.Drawing.Color.Black
        Me.rdbRectangle.Image = CType(resources.GetObject("rdbRectangle.Image"), System.Drawing.Image)
        Me.rdbRectangle.Location = New System.Drawing.Point(92, 0)
        Me.rdbRectangle.Name = "rdbRectangle"
        Me.rdbRectangle.RoundEnd = quameVik.Components.RoundStyle.None
        Me.rdbRectangle.RoundStart = quameVik.Components.RoundStyle.None
        Me.rdbRectangle.Size = New System.Drawing.Size(46, 30)
        Me.rdbRectangle.TabIndex = 60
        Me.rdbRectangle.Text = "Rect"
        Me.rdbRectangle.TabStop = True
        Me.rdbRectangle.UseVisualStyleBackColor = False
        Me.rdbRectangle.Visible = False
        '
        'btnUndo
        '
        Me.btnUndo.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnUndo.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnUndo.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnUndo.DrawBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnUndo.DrawFont = Nothing
        Me.btnUndo.DrawText = "撤销"
        Me.btnUndo.DrawTextColor = System.Drawing.Color.White
        Me.btnUndo.Location = New System.Drawing.Point(3, 3)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(36, 24)
        Me.btnUndo.TabIndex = 29
        Me.btnUndo.Visible = False
        '
        'rdbCircle
        '
        Me.rdbCircle.BackColor = System.Drawing.Color.White
        Me.rdbCircle.CheckedImage = CType(resources.GetObject("rdbCircle.CheckedImage"), System.Drawing.Image)
        Me.rdbCircle.DrawBackColor = System.Drawing.Color.Transparent
        Me.rdbCircle.DrawText = Nothing
        Me.rdbCircle.DrawTextColor = System.Drawing.Color.Black
        Me.rdbCircle.Image = CType(resources.GetObject("rdbCircle.Image"), System.Drawing.Image)
        Me.rdbCircle.Location = New System.Drawing.Point(184, 0)
        Me.rdbCircle.Name = "rdbCircle"
        Me.rdbCircle.RoundEnd = quameVik.Components.RoundStyle.None
        Me.rdbCircle.RoundStart = quameVik.Components.RoundStyle.None
        Me.rdbCircle.Size = New System.Drawing.Size(46, 30)
        Me.rdbCircle.TabIndex = 62
        Me.rdbCircle.Text = "Circle"
        Me.rdbCircle.TabStop = True
        Me.rdbCircle.UseVisualStyleBackColor = False
        Me.rdbCircle.Visible = False
        '
        'rdbArrow
        '
        Me.rdbArrow.BackColor = System.Drawing.Color.White
        Me.rdbArrow.CheckedImage = CType(resources.GetObject("rdbArrow.CheckedImage"), System.Drawing.Image)
        Me.rdbArrow.DrawBackColor = System.Drawing.Color.Transparent
        Me.rdbArrow.DrawText = Nothing
        Me.rdbArrow.DrawTextColor = System.Drawing.Color.Black
        Me.rdbArrow.Image = CType(resources.GetObject("rdbArrow.Image"), System.Drawing.Image)
        Me.rdbArrow.Location = New System.Drawing.Point(138, 0)
        Me.rdbArrow.Name = "rdbArrow"
        Me.rdbArrow.RoundEnd = quameVik.Components.RoundStyle.None
        Me.rdbArrow.RoundStart = quameVik.Components.RoundStyle.None
        Me.rdbArrow.Size = New System.Drawing.Size(46, 30)
        Me.rdbArrow.TabIndex = 61
        Me.rdbArrow.Text = "Arrow"
        Me.rdbArrow.TabStop = True
        Me.rdbArrow.UseVisualStyleBackColor = False
        Me.rdbArrow.Visible = False
        '
        'rdbPen
        '
        Me.rdbPen.BackColor = System.Drawing.Color.White
        Me.rdbPen.CheckedImage = CType(resources.GetObject("rdbPen.CheckedImage"), System.Drawing.Image)
        Me.rdbPen.DrawBackColor = System.Drawing.Color.Transparent
        Me.rdbPen.DrawText = Nothing
        Me.rdbPen.DrawTextColor = System.Drawing.Color.Black
        Me.rdbPen.Image = CType(resources.GetObject("rdbPen.Image"), System.Drawing.Image)
        Me.rdbPen.Location = New System.Drawing.Point(230, 0)
        Me.rdbPen.Name = "rdbPen"
        Me.rdbPen.RoundEnd = quameVik.Components.RoundStyle.None
        Me.rdbPen.RoundStart = quameVik.Components.RoundStyle.None
        Me.rdbPen.Size = New System.Drawing.Size(46, 30)
        Me.rdbPen.TabIndex = 63
        Me.rdbPen.Text = "Pen"
        Me.rdbPen.TabStop = True
        Me.rdbPen.UseVisualStyleBackColor = False
        Me.rdbPen.Visible = False
        '
        'rdbText
        '
        Me.rdbText.BackColor = System.Drawing.Color.White
        Me.rdbText.CheckedImage = CType(resources.GetObject("rdbText.CheckedImage"), System.Drawing.Image)
        Me.rdbText.DrawBackColor = System.Drawing.Color.Transparent
        Me.rdbText.DrawText = Nothing
        Me.rdbText.DrawTextColor = System.Drawing.Color.Black
        Me.rdbText.Image = CType(resources.GetObject("rdbText.Image"), System.Drawing.Image)
        Me.rdbText.Location = New System.Drawing.Point(276, 0)
        Me.rdbText.Name = "rdbText"
        Me.rdbText.RoundEnd = quameVik.Components.RoundStyle.None
        Me.rdbText.RoundStart = quameVik.Components.RoundStyle.None
        Me.rdbText.Size = New System.Drawing.Size(46, 30)
        Me.rdbText.TabIndex = 64
        Me.rdbText.Text = "Text"
        Me.rdbText.TabStop = True
        Me.rdbText.UseVisualStyleBackColor = False
        Me.rdbText.Visible = False
        '
        'btnDiscard
        '
        Me.btnDiscard.BackColor = System.Drawing.Color.Red
        Me.btnDiscard.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnDiscard.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnDiscard.DrawBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnDiscard.DrawFont = Nothing
        Me.btnDiscard.DrawText = "丢弃"
        Me.btnDiscard.DrawTextColor = System.Drawing.Color.White
        Me.btnDiscard.Location = New System.Drawing.Point(374, 3)
        Me.btnDiscard.Name = "btnDiscard"
        Me.btnDiscard.Size = New System.Drawing.Size(64, 24)
        Me.btnDiscard.TabIndex = 30
        Me.btnDiscard.Visible = False
        '
        'pnlAnnotation
        '
        Me.pnlAnnotation.Controls.Add(Me.picAnnotationSeperator)
        Me.pnlAnnotation.Location = New System.Drawing.Point(0, 0)
        Me.pnlAnnotation.Name = "pnlAnnotation"
        Me.pnlAnnotation.Size = New System.Drawing.Size(0, 30)
        Me.pnlAnnotation.TabIndex = 24
        Me.pnlAnnotation.Visible = False
        '
        'picAnnotationSeperator
        '
        Me.picAnnotationSeperator.DrawBackColor = System.Drawing.Color.Transparent
        Me.picAnnotationSeperator.Image = CType(resources.GetObject("picAnnotationSeperator.Image"), System.Drawing.Image)
        Me.picAnnotationSeperator.Location = New System.Drawing.Point(0, 3)
        Me.picAnnotationSeperator.Name = "picAnnotationSeperator"
        Me.picAnnotationSeperator.Size = New System.Drawing.Size(6, 24)
        Me.picAnnotationSeperator.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAnnotationSeperator.TabIndex = 25
        Me.picAnnotationSeperator.TabStop = False
        '
        'tmrLongPress
        '
        '
        'btnGesture
        '
        Me.btnGesture.BorderSize = 0
        Me.btnGesture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGesture.Image = CType(resources.GetObject("btnGesture.Image"), System.Drawing.Image)
        Me.btnGesture.Location = New System.Drawing.Point(168, 0)
        Me.btnGesture.Name = "btnGesture"
        Me.btnGesture.OverImage = CType(resources.GetObject("btnGesture.OverImage"), System.Drawing.Image)
        Me.btnGesture.Size = New System.Drawing.Size(30, 30)
        Me.btnGesture.TabIndex = 42
        Me.btnGesture.UseVisualStyleBackColor = True
        '
        'btnListening
        '
        Me.btnListening.BorderSize = 0
        Me.btnListening.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnListening.Image = CType(resources.GetObject("btnListening.Image"), System.Drawing.Image)
        Me.btnListening.Location = New System.Drawing.Point(415, 0)
        Me.btnListening.Name = "btnListening"
        Me.btnListening.OverImage = CType(resources.GetObject("btnListening.OverImage"), System.Drawing.Image)
        Me.btnListening.Size = New System.Drawing.Size(30, 30)
        Me.btnListening.TabIndex = 43
        Me.btnListening.UseVisualStyleBackColor = True
        '
        'picLoading
        '
        Me.picLoading.BackColor = System.Drawing.Color.Transparent
        Me.picLoading.Cursor = System.Windows.Forms.Cursors.Cross
        Me.picLoading.Location = New System.Drawing.Point(236, 78)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(38, 39)
        Me.picLoading.TabIndex = 117
        Me.picLoading.TabStop = False
        Me.picLoading.Visible = False
        '
        'pnlGuideBluetooth
        '
        Me.pnlGuideBluetooth.Controls.Add(Me.lblBluetoothDescription)
        Me.pnlGuideBluetooth.Controls.Add(Me.lnkBluetoothFail)
        Me.pnlGuideBluetooth.Controls.Add(Me.chkNotPromptBluetooth)
        Me.pnlGuideBluetooth.Controls.Add(Me.btnMirroringOnlyBluetooth)
        Me.pnlGuideBluetooth.Controls.Add(Me.picBluetoothVedio)
        Me.pnlGuideBluetooth.Controls.Add(Me.lblBluetooth)
        Me.pnlGuideBluetooth.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideBluetooth.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideBluetooth.Location = New System.Drawing.Point(108, 118)
        Me.pnlGuideBluetooth.Name = "pnlGuideBluetooth"
        Me.pnlGuideBluetooth.Size = New System.Drawing.Size(0, 275)
        Me.pnlGuideBluetooth.TabIndex = 125
        Me.pnlGuideBluetooth.Visible = False
        '
        'lblBluetoothDescription
        '
        Me.lblBluetoothDescription.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblBluetoothDescription.LinkColor = System.Drawing.Color.Blue
        Me.lblBluetoothDescription.Location = New System.Drawing.Point(48, 72)
        Me.lblBluetoothDescription.Name = "lblBluetoothDescription"
        Me.lblBluetoothDescription.Size = New System.Drawing.Size(387, 44)
        Me.lblBluetoothDescription.TabIndex = 11
        Me.lblBluetoothDescription.TabStop = True
        '
        'lnkBluetoothFail
        '
        Me.lnkBluetoothFail.LinkColor = System.Drawing.Color.Black
        Me.lnkBluetoothFail.Location = New System.Drawing.Point(47, 143)
        Me.lnkBluetoothFail.Name = "lnkBluetoothFail"
        Me.lnkBluetoothFail.Size = New System.Drawing.Size(391, 44)
        Me.lnkBluetoothFail.TabIndex = 11
        Me.lnkBluetoothFail.TabStop = True
        '
        'chkNotPromptBluetooth
        '
        Me.chkNotPromptBluetooth.ActiveForeColor = System.Drawing.Color.Black
        Me.chkNotPromptBluetooth.AutoSize = True
        Me.chkNotPromptBluetooth.BackColor = System.Drawing.Color.Transparent
        Me.chkNotPromptBluetooth.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.chkNotPromptBluetooth.DownBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.chkNotPromptBluetooth.DrawBackColor = System.Drawing.Color.Empty
        Me.chkNotPromptBluetooth.DrawCheckBoxColor = System.Drawing.Color.Transparent
        Me.chkNotPromptBluetooth.DrawEffectColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.chkNotPromptBluetooth.DrawTextColor = System.Drawing.Color.Empty
        Me.chkNotPromptBluetooth.EffectWidth = 3
        Me.chkNotPromptBluetooth.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.chkNotPromptBluetooth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.chkNotPromptBluetooth.InActiveForeColor = System.Drawing.Color.White
        Me.chkNotPromptBluetooth.InDeterminateBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.chkNotPromptBluetooth.InDeterminateForeColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.chkNotPromptBluetooth.IsRadioButton = False
        Me.chkNotPromptBluetooth.Location = New System.Drawing.Point(43, 250)
        Me.chkNotPromptBluetooth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkNotPromptBluetooth.Name = "chkNotPromptBluetooth"
        Me.chkNotPromptBluetooth.Size = New System.Drawing.Size(108, 21)
        Me.chkNotPromptBluetooth.TabIndex = 10
        Me.chkNotPromptBluetooth.Tag = "chkNotPromptTouch"
        '
        'btnMirroringOnlyBluetooth
        '
        Me.btnMirroringOnlyBluetooth.BackColor = System.Drawing.Color.Transparent
        Me.btnMirroringOnlyBluetooth.BorderColor = System.Drawing.Color.Transparent
        Me.btnMirroringOnlyBluetooth.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnMirroringOnlyBluetooth.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnMirroringOnlyBluetooth.DrawBorderColor = System.Drawing.Color.Transparent
        Me.btnMirroringOnlyBluetooth.DrawFont = Nothing
        Me.btnMirroringOnlyBluetooth.DrawText = Nothing
        Me.btnMirroringOnlyBluetooth.DrawTextColor = System.Drawing.Color.Empty
        Me.btnMirroringOnlyBluetooth.Location = New System.Drawing.Point(-500, 219)
        Me.btnMirroringOnlyBluetooth.Name = "btnMirroringOnlyBluetooth"
        Me.btnMirroringOnlyBluetooth.Size = New System.Drawing.Size(438, 29)
        Me.btnMirroringOnlyBluetooth.TabIndex = 9
        '
        'picBluetoothVedio
        '
        Me.picBluetoothVedio.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picBluetoothVedio.Location = New System.Drawing.Point(0, 0)
        Me.picBluetoothVedio.Name = "picBluetoothVedio"
        Me.picBluetoothVedio.Size = New System.Drawing.Size(1, 49)
        Me.picBluetoothVedio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBluetoothVedio.TabIndex = 1
        Me.picBluetoothVedio.TabStop = False
        '
        'lblBluetooth
        '
        Me.lblBluetooth.BackColor = System.Drawing.Color.Transparent
        Me.lblBluetooth.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBluetooth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblBluetooth.Location = New System.Drawing.Point(-500, 25)
        Me.lblBluetooth.Name = "lblBluetooth"
        Me.lblBluetooth.Size = New System.Drawing.Size(435, 15)
        Me.lblBluetooth.TabIndex = 5
        Me.lblBluetooth.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'pnlGuideTouch
        '
        Me.pnlGuideTouch.Controls.Add(Me.lblAssistiveTouchDescription)
        Me.pnlGuideTouch.Controls.Add(Me.chkNotPromptTouch)
        Me.pnlGuideTouch.Controls.Add(Me.btnDoneTouch)
        Me.pnlGuideTouch.Controls.Add(Me.picTouchVedio)
        Me.pnlGuideTouch.Controls.Add(Me.lblAssistiveTouch)
        Me.pnlGuideTouch.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideTouch.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideTouch.Location = New System.Drawing.Point(143, 136)
        Me.pnlGuideTouch.Name = "pnlGuideTouch"
        Me.pnlGuideTouch.Size = New System.Drawing.Size(1, 240)
        Me.pnlGuideTouch.TabIndex = 98
        Me.pnlGuideTouch.Visible = False
        '
        'lblAssistiveTouchDescription
        '
        Me.lblAssistiveTouchDescription.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblAssistiveTouchDescription.LinkColor = System.Drawing.Color.Blue
        Me.lblAssistiveTouchDescription.Location = New System.Drawing.Point(41, 66)
        Me.lblAssistiveTouchDescription.Name = "lblAssistiveTouchDescription"
        Me.lblAssistiveTouchDescription.Size = New System.Drawing.Size(387, 45)
        Me.lblAssistiveTouchDescription.TabIndex = 1
        Me.lblAssistiveTouchDescription.TabStop = True
        '
        'chkNotPromptTouch
        '
        Me.chkNotPromptTouch.ActiveLinkColor = System.Drawing.Color.Black
        Me.chkNotPromptTouch.BackColor = System.Drawing.Color.Transparent
        Me.chkNotPromptTouch.LinkColor = System.Drawing.Color.Black
        Me.chkNotPromptTouch.Location = New System.Drawing.Point(36, 172)
        Me.chkNotPromptTouch.Name = "chkNotPromptTouch"
        Me.chkNotPromptTouch.Size = New System.Drawing.Size(108, 21)
        Me.chkNotPromptTouch.TabIndex = 10
        Me.chkNotPromptTouch.TabStop = True
        '
        'btnDoneTouch
        '
        Me.btnDoneTouch.BorderColor = System.Drawing.Color.Transparent
        Me.btnDoneTouch.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnDoneTouch.BorderStyleColorIsCustom = False
        Me.btnDoneTouch.CornerRadius = 0
        Me.btnDoneTouch.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btnDoneTouch.DrawBorderColor = System.Drawing.Color.Transparent
        Me.btnDoneTouch.DrawFont = Nothing
        Me.btnDoneTouch.DrawText = "下一步"
        Me.btnDoneTouch.DrawTextColor = System.Drawing.Color.White
        Me.btnDoneTouch.Location = New System.Drawing.Point(-500, 219)
        Me.btnDoneTouch.Name = "btnDoneTouch"
        Me.btnDoneTouch.Size = New System.Drawing.Size(438, 29)
        Me.btnDoneTouch.TabIndex = 9
        '
        'picTouchVedio
        '
        Me.picTouchVedio.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picTouchVedio.Location = New System.Drawing.Point(0, 0)
        Me.picTouchVedio.Name = "picTouchVedio"
        Me.picTouchVedio.Size = New System.Drawing.Size(1, 49)
        Me.picTouchVedio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picTouchVedio.TabIndex = 1
        Me.picTouchVedio.TabStop = False
        '
        'lblAssistiveTouch
        '
        Me.lblAssistiveTouch.BackColor = System.Drawing.Color.Transparent
        Me.lblAssistiveTouch.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblAssistiveTouch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblAssistiveTouch.Location = New System.Drawing.Point(-500, 25)
        Me.lblAssistiveTouch.Name = "lblAssistiveTouch"
        Me.lblAssistiveTouch.Size = New System.Drawing.Size(435, 15)
        Me.lblAssistiveTouch.TabIndex = 5
        Me.lblAssistiveTouch.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'pnlGuideLock
        '
        Me.pnlGuideLock.Controls.Add(Me.lblGuideLockDescription)
        Me.pnlGuideLock.Controls.Add(Me.chkNotPromptLock)
        Me.pnlGuideLock.Controls.Add(Me.btnDoneLock)
        Me.pnlGuideLock.Controls.Add(Me.picLockVedio)
        Me.pnlGuideLock.Controls.Add(Me.lblGuideLock)
        Me.pnlGuideLock.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideLock.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideLock.Location = New System.Drawing.Point(3, 18)
        Me.pnlGuideLock.Name = "pnlGuideLock"
        Me.pnlGuideLock.Size = New System.Drawing.Size(0, 271)
        Me.pnlGuideLock.TabIndex = 124
        Me.pnlGuideLock.Visible = False
        '
        'lblGuideLockDescription
        '
        Me.lblGuideLockDescription.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblGuideLockDescription.LinkColor = System.Drawing.Color.Blue
        Me.lblGuideLockDescription.Location = New System.Drawing.Point(48, 71)
        Me.lblGuideLockDescription.Name = "lblGuideLockDescription"
        Me.lblGuideLockDescription.Size = New System.Drawing.Size(387, 63)
        Me.lblGuideLockDescription.TabIndex = 11
        Me.lblGuideLockDescription.TabStop = True
        '
        'chkNotPromptLock
        '
        Me.chkNotPromptLock.AutoSize = True
        Me.chkNotPromptLock.BackColor = System.Drawing.Color.Transparent
        Me.chkNotPromptLock.LinkColor = System.Drawing.Color.Black
        Me.chkNotPromptLock.Location = New System.Drawing.Point(43, 246)
        Me.chkNotPromptLock.Name = "chkNotPromptLock"
        Me.chkNotPromptLock.Size = New System.Drawing.Size(126, 21)
        Me.chkNotPromptLock.TabIndex = 10
        Me.chkNotPromptLock.TabStop = True
        '
        'btnDoneLock
        '
        Me.btnDoneLock.BorderColor = System.Drawing.Color.Transparent
        Me.btnDoneLock.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnDoneLock.BorderStyleColorIsCustom = False
        Me.btnDoneLock.CornerRadius = 0
        Me.btnDoneLock.DrawBackColor = System.Drawing.Color.Transparent
        Me.btnDoneLock.DrawBorderColor = System.Drawing.Color.Transparent
        Me.btnDoneLock.DrawFont = Nothing
        Me.btnDoneLock.DrawText = Nothing
        Me.btnDoneLock.DrawTextColor = System.Drawing.Color.Empty
        Me.btnDoneLock.Location = New System.Drawing.Point(-500, 219)
        Me.btnDoneLock.Name = "btnDoneLock"
        Me.btnDoneLock.Size = New System.Drawing.Size(438, 29)
        Me.btnDoneLock.TabIndex = 9
        '
        'picLockVedio
        '
        Me.picLockVedio.DrawBackColor = System.Drawing.Color.Transparent
        Me.picLockVedio.Location = New System.Drawing.Point(0, 0)
        Me.picLockVedio.Name = "picLockVedio"
        Me.picLockVedio.Size = New System.Drawing.Size(1, 49)
        Me.picLockVedio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLockVedio.TabIndex = 1
        Me.picLockVedio.TabStop = False
        '
        'lblGuideLock
        '
        Me.lblGuideLock.BackColor = System.Drawing.Color.Transparent
        Me.lblGuideLock.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblGuideLock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblGuideLock.Location = New System.Drawing.Point(-500, 25)
        Me.lblGuideLock.Name = "lblGuideLock"
        Me.lblGuideLock.Size = New System.Drawing.Size(435, 15)
        Me.lblGuideLock.TabIndex = 5
        Me.lblGuideLock.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'pnlGuideBLE
        '
        Me.pnlGuideBLE.Controls.Add(Me.lblLackOfBLE)
        Me.pnlGuideBLE.Controls.Add(Me.chkNotPromptBLE)
        Me.pnlGuideBLE.Controls.Add(Me.btnMirroringOnlyBLE)
        Me.pnlGuideBLE.Controls.Add(Me.lnkStartControl)
        Me.pnlGuideBLE.Controls.Add(Me.lnkBLEProduct1)
        Me.pnlGuideBLE.Controls.Add(Me.picBluetooth)
        Me.pnlGuideBLE.Controls.Add(Me.lblBLE)
        Me.pnlGuideBLE.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideBLE.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideBLE.Location = New System.Drawing.Point(30, 71)
        Me.pnlGuideBLE.Name = "pnlGuideBLE"
        Me.pnlGuideBLE.Size = New System.Drawing.Size(613, 411)
        Me.pnlGuideBLE.TabIndex = 5
        Me.pnlGuideBLE.Visible = False
        '
        'lblLackOfBLE
        '
        Me.lblLackOfBLE.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblLackOfBLE.LinkColor = System.Drawing.Color.Blue
        Me.lblLackOfBLE.Location = New System.Drawing.Point(61, 94)
        Me.lblLackOfBLE.Name = "lblLackOfBLE"
        Me.lblLackOfBLE.Size = New System.Drawing.Size(439, 108)
        Me.lblLackOfBLE.TabIndex = 11
        Me.lblLackOfBLE.TabStop = True
        '
        'chkNotPromptBLE
        '
        Me.chkNotPromptBLE.ActiveForeColor = System.Drawing.Color.Black
        Me.chkNotPromptBLE.BackColor = System.Drawing.Color.Transparent
        Me.chkNotPromptBLE.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.chkNotPromptBLE.DownBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.chkNotPromptBLE.DrawBackColor = System.Drawing.Color.Empty
        Me.chkNotPromptBLE.DrawCheckBoxColor = System.Drawing.Color.Transparent
        Me.chkNotPromptBLE.DrawEffectColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.chkNotPromptBLE.DrawTextColor = System.Drawing.Color.Empty
        Me.chkNotPromptBLE.EffectWidth = 3
        Me.chkNotPromptBLE.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.chkNotPromptBLE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.chkNotPromptBLE.InActiveForeColor = System.Drawing.Color.White
        Me.chkNotPromptBLE.InDeterminateBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.chkNotPromptBLE.InDeterminateForeColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.chkNotPromptBLE.IsRadioButton = False
        Me.chkNotPromptBLE.Location = New System.Drawing.Point(61, 224)
        Me.chkNotPromptBLE.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkNotPromptBLE.Name = "chkNotPromptBLE"
        Me.chkNotPromptBLE.Size = New System.Drawing.Size(126, 21)
        Me.chkNotPromptBLE.TabIndex = 10
        Me.chkNotPromptBLE.TabStop = False
        Me.chkNotPromptBLE.Text = "不再提示"
        '
        'btnMirroringOnlyBLE
        '
        Me.btnMirroringOnlyBLE.BorderColor = System.Drawing.Color.Transparent
        Me.btnMirroringOnlyBLE.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnMirroringOnlyBLE.BorderStyleColorIsCustom = False
        Me.btnMirroringOnlyBLE.CornerRadius = 0
        Me.btnMirroringOnlyBLE.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btnMirroringOnlyBLE.DrawBorderColor = System.Drawing.Color.Transparent
        Me.btnMirroringOnlyBLE.DrawFont = Nothing
        Me.btnMirroringOnlyBLE.DrawText = "启动应用盒子，开始投屏"
        Me.btnMirroringOnlyBLE.DrawTextColor = System.Drawing.Color.White
        Me.btnMirroringOnlyBLE.Location = New System.Drawing.Point(-500, 219)
        Me.btnMirroringOnlyBLE.Name = "btnMirroringOnlyBLE"
        Me.btnMirroringOnlyBLE.Size = New System.Drawing.Size(438, 29)
        Me.btnMirroringOnlyBLE.TabIndex = 9
        '
        'lnkStartControl
        '
        Me.lnkStartControl.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lnkStartControl.LinkColor = System.Drawing.Color.Blue
        Me.lnkStartControl.Location = New System.Drawing.Point(61, 373)
        Me.lnkStartControl.Name = "lnkStartControl"
        Me.lnkStartControl.Size = New System.Drawing.Size(439, 29)
        Me.lnkStartControl.TabIndex = 8
        Me.lnkStartControl.TabStop = True
        Me.lnkStartControl.Text = "点击开始投屏"
        '
        'lnkBLEProduct1
        '
        Me.lnkBLEProduct1.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lnkBLEProduct1.LinkColor = System.Drawing.Color.Blue
        Me.lnkBLEProduct1.Location = New System.Drawing.Point(61, 346)
        Me.lnkBLEProduct1.Name = "lnkBLEProduct1"
        Me.lnkBLEProduct1.Size = New System.Drawing.Size(435, 18)
        Me.lnkBLEProduct1.TabIndex = 1
        Me.lnkBLEProduct1.TabStop = True
        '
        'picBluetooth
        '
        Me.picBluetooth.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picBluetooth.Location = New System.Drawing.Point(0, 0)
        Me.picBluetooth.Name = "picBluetooth"
        Me.picBluetooth.Size = New System.Drawing.Size(0, 49)
        Me.picBluetooth.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBluetooth.TabIndex = 1
        Me.picBluetooth.TabStop = False
        '
        'lblBLE
        '
        Me.lblBLE.BackColor = System.Drawing.Color.Transparent
        Me.lblBLE.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBLE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblBLE.Location = New System.Drawing.Point(-500, 25)
        Me.lblBLE.Name = "lblBLE"
        Me.lblBLE.Size = New System.Drawing.Size(435, 15)
        Me.lblBLE.TabIndex = 5
        Me.lblBLE.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'pnlGuideAndroidInstallAddon
        '
        Me.pnlGuideAndroidInstallAddon.Controls.Add(Me.lblAndroidInstallAddonText)
        Me.pnlGuideAndroidInstallAddon.Controls.Add(Me.btnAndroidInstallAddon)
        Me.pnlGuideAndroidInstallAddon.Controls.Add(Me.picInstallAddon)
        Me.pnlGuideAndroidInstallAddon.Controls.Add(Me.lblAndroidInstallAddonTitle)
        Me.pnlGuideAndroidInstallAddon.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideAndroidInstallAddon.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideAndroidInstallAddon.Location = New System.Drawing.Point(0, 0)
        Me.pnlGuideAndroidInstallAddon.Name = "pnlGuideAndroidInstallAddon"
        Me.pnlGuideAndroidInstallAddon.Size = New System.Drawing.Size(0, 300)
        Me.pnlGuideAndroidInstallAddon.TabIndex = 114
        Me.pnlGuideAndroidInstallAddon.Visible = False
        '
        'lblAndroidInstallAddonText
        '
        Me.lblAndroidInstallAddonText.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblAndroidInstallAddonText.LinkColor = System.Drawing.Color.Blue
        Me.lblAndroidInstallAddonText.Location = New System.Drawing.Point(45, 72)
        Me.lblAndroidInstallAddonText.Name = "lblAndroidInstallAddonText"
        Me.lblAndroidInstallAddonText.Size = New System.Drawing.Size(387, 45)
        Me.lblAndroidInstallAddonText.TabIndex = 1
        Me.lblAndroidInstallAddonText.TabStop = True
        '
        'btnAndroidInstallAddon
        '
        Me.btnAndroidInstallAddon.BorderColor = System.Drawing.Color.Transparent
        Me.btnAndroidInstallAddon.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnAndroidInstallAddon.BorderStyleColorIsCustom = False
        Me.btnAndroidInstallAddon.CornerRadius = 0
        Me.btnAndroidInstallAddon.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btnAndroidInstallAddon.DrawBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnAndroidInstallAddon.DrawFont = Nothing
        Me.btnAndroidInstallAddon.DrawText = "安装一键上传工具"
        Me.btnAndroidInstallAddon.DrawTextColor = System.Drawing.Color.White
        Me.btnAndroidInstallAddon.Location = New System.Drawing.Point(-500, 219)
        Me.btnAndroidInstallAddon.Name = "btnAndroidInstallAddon"
        Me.btnAndroidInstallAddon.Size = New System.Drawing.Size(438, 29)
        Me.btnAndroidInstallAddon.TabIndex = 9
        '
        'picInstallAddon
        '
        Me.picInstallAddon.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picInstallAddon.Location = New System.Drawing.Point(0, 0)
        Me.picInstallAddon.Name = "picInstallAddon"
        Me.picInstallAddon.Size = New System.Drawing.Size(1, 49)
        Me.picInstallAddon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picInstallAddon.TabIndex = 1
        Me.picInstallAddon.TabStop = False
        '
        'lblAndroidInstallAddonTitle
        '
        Me.lblAndroidInstallAddonTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblAndroidInstallAddonTitle.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblAndroidInstallAddonTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblAndroidInstallAddonTitle.Location = New System.Drawing.Point(-500, 25)
        Me.lblAndroidInstallAddonTitle.Name = "lblAndroidInstallAddonTitle"
        Me.lblAndroidInstallAddonTitle.Size = New System.Drawing.Size(435, 15)
        Me.lblAndroidInstallAddonTitle.TabIndex = 5
        Me.lblAndroidInstallAddonTitle.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'pnlGuideAndroidAddonPermision
        '
        Me.pnlGuideAndroidAddonPermision.Controls.Add(Me.lblGuideAndroidAddonAuthText)
        Me.pnlGuideAndroidAddonPermision.Controls.Add(Me.btnGuideAndroidAddonAuth)
        Me.pnlGuideAndroidAddonPermision.Controls.Add(Me.picGuideAndroidAddonAuth)
        Me.pnlGuideAndroidAddonPermision.Controls.Add(Me.lblGuideAndroidAddonAuthTitle)
        Me.pnlGuideAndroidAddonPermision.Controls.Add(Me.chkInstallAddon)
        Me.pnlGuideAndroidAddonPermision.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideAndroidAddonPermision.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideAndroidAddonPermision.Location = New System.Drawing.Point(87, 151)
        Me.pnlGuideAndroidAddonPermision.Name = "pnlGuideAndroidAddonPermision"
        Me.pnlGuideAndroidAddonPermision.Size = New System.Drawing.Size(0, 300)
        Me.pnlGuideAndroidAddonPermision.TabIndex = 123
        Me.pnlGuideAndroidAddonPermision.Visible = False
        '
        'lblGuideAndroidAddonAuthText
        '
        Me.lblGuideAndroidAddonAuthText.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblGuideAndroidAddonAuthText.LinkColor = System.Drawing.Color.Blue
        Me.lblGuideAndroidAddonAuthText.Location = New System.Drawing.Point(46, 72)
        Me.lblGuideAndroidAddonAuthText.Name = "lblGuideAndroidAddonAuthText"
        Me.lblGuideAndroidAddonAuthText.Size = New System.Drawing.Size(387, 130)
        Me.lblGuideAndroidAddonAuthText.TabIndex = 1
        Me.lblGuideAndroidAddonAuthText.TabStop = True
        '
        'btnGuideAndroidAddonAuth
        '
        Me.btnGuideAndroidAddonAuth.BorderColor = System.Drawing.Color.Transparent
        Me.btnGuideAndroidAddonAuth.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnGuideAndroidAddonAuth.BorderStyleColorIsCustom = False
        Me.btnGuideAndroidAddonAuth.CornerRadius = 0
        Me.btnGuideAndroidAddonAuth.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btnGuideAndroidAddonAuth.DrawBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnGuideAndroidAddonAuth.DrawFont = Nothing
        Me.btnGuideAndroidAddonAuth.DrawText = "允许使用一键上传工具"
        Me.btnGuideAndroidAddonAuth.DrawTextColor = System.Drawing.Color.White
        Me.btnGuideAndroidAddonAuth.Location = New System.Drawing.Point(-500, 219)
        Me.btnGuideAndroidAddonAuth.Name = "btnGuideAndroidAddonAuth"
        Me.btnGuideAndroidAddonAuth.Size = New System.Drawing.Size(438, 29)
        Me.btnGuideAndroidAddonAuth.TabIndex = 9
        '
        'picGuideAndroidAddonAuth
        '
        Me.picGuideAndroidAddonAuth.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picGuideAndroidAddonAuth.Location = New System.Drawing.Point(2, 0)
        Me.picGuideAndroidAddonAuth.Name = "picGuideAndroidAddonAuth"
        Me.picGuideAndroidAddonAuth.Size = New System.Drawing.Size(1, 49)
        Me.picGuideAndroidAddonAuth.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGuideAndroidAddonAuth.TabIndex = 1
        Me.picGuideAndroidAddonAuth.TabStop = False
        '
        'lblGuideAndroidAddonAuthTitle
        '
        Me.lblGuideAndroidAddonAuthTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblGuideAndroidAddonAuthTitle.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblGuideAndroidAddonAuthTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblGuideAndroidAddonAuthTitle.Location = New System.Drawing.Point(-500, 25)
        Me.lblGuideAndroidAddonAuthTitle.Name = "lblGuideAndroidAddonAuthTitle"
        Me.lblGuideAndroidAddonAuthTitle.Size = New System.Drawing.Size(435, 15)
        Me.lblGuideAndroidAddonAuthTitle.TabIndex = 5
        Me.lblGuideAndroidAddonAuthTitle.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'chkInstallAddon
        '
        Me.chkInstallAddon.ActiveLinkColor = System.Drawing.Color.Blue
        Me.chkInstallAddon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkInstallAddon.LinkColor = System.Drawing.Color.Blue
        Me.chkInstallAddon.Location = New System.Drawing.Point(45, 207)
        Me.chkInstallAddon.Name = "chkInstallAddon"
        Me.chkInstallAddon.Size = New System.Drawing.Size(387, 20)
        Me.chkInstallAddon.TabIndex = 1
        Me.chkInstallAddon.TabStop = True
        '
        'pnlGuidePointerClose
        '
        Me.pnlGuidePointerClose.Controls.Add(Me.picPointerCloseGif3)
        Me.pnlGuidePointerClose.Controls.Add(Me.picPointerCloseGif2)
        Me.pnlGuidePointerClose.Controls.Add(Me.lblPointerCloseDescription3)
        Me.pnlGuidePointerClose.Controls.Add(Me.lblPointerCloseDescription2)
        Me.pnlGuidePointerClose.Controls.Add(Me.lblPointerCloseDescription)
        Me.pnlGuidePointerClose.Controls.Add(Me.chkPointerCloseNoRemind)
        Me.pnlGuidePointerClose.Controls.Add(Me.btnPointerCloseDone)
        Me.pnlGuidePointerClose.Controls.Add(Me.picPointerCloseGif)
        Me.pnlGuidePointerClose.Controls.Add(Me.lblPointerCloseTitle)
        Me.pnlGuidePointerClose.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuidePointerClose.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuidePointerClose.Location = New System.Drawing.Point(0, 0)
        Me.pnlGuidePointerClose.Name = "pnlGuidePointerClose"
        Me.pnlGuidePointerClose.Size = New System.Drawing.Size(0, 300)
        Me.pnlGuidePointerClose.TabIndex = 114
        Me.pnlGuidePointerClose.Visible = False
        '
        'picPointerCloseGif3
        '
        Me.picPointerCloseGif3.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picPointerCloseGif3.Location = New System.Drawing.Point(-500, 0)
        Me.picPointerCloseGif3.Name = "picPointerCloseGif3"
        Me.picPointerCloseGif3.Size = New System.Drawing.Size(315, 49)
        Me.picPointerCloseGif3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPointerCloseGif3.TabIndex = 19
        Me.picPointerCloseGif3.TabStop = False
        '
        'picPointerCloseGif2
        '
        Me.picPointerCloseGif2.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picPointerCloseGif2.Location = New System.Drawing.Point(-500, 0)
        Me.picPointerCloseGif2.Name = "picPointerCloseGif2"
        Me.picPointerCloseGif2.Size = New System.Drawing.Size(315, 49)
        Me.picPointerCloseGif2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPointerCloseGif2.TabIndex = 18
        Me.picPointerCloseGif2.TabStop = False
        '
        'lblPointerCloseDescription3
        '
        Me.lblPointerCloseDescription3.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblPointerCloseDescription3.LinkColor = System.Drawing.Color.Blue
        Me.lblPointerCloseDescription3.Location = New System.Drawing.Point(-500, 68)
        Me.lblPointerCloseDescription3.Name = "lblPointerCloseDescription3"
        Me.lblPointerCloseDescription3.Size = New System.Drawing.Size(555, 103)
        Me.lblPointerCloseDescription3.TabIndex = 17
        Me.lblPointerCloseDescription3.TabStop = True
        '
        'lblPointerCloseDescription2
        '
        Me.lblPointerCloseDescription2.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblPointerCloseDescription2.LinkColor = System.Drawing.Color.Blue
        Me.lblPointerCloseDescription2.Location = New System.Drawing.Point(-500, 68)
        Me.lblPointerCloseDescription2.Name = "lblPointerCloseDescription2"
        Me.lblPointerCloseDescription2.Size = New System.Drawing.Size(555, 87)
        Me.lblPointerCloseDescription2.TabIndex = 16
        Me.lblPointerCloseDescription2.TabStop = True
        '
        'lblPointerCloseDescription
        '
        Me.lblPointerCloseDescription.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblPointerCloseDescription.LinkColor = System.Drawing.Color.Blue
        Me.lblPointerCloseDescription.Location = New System.Drawing.Point(43, 71)
        Me.lblPointerCloseDescription.Name = "lblPointerCloseDescription"
        Me.lblPointerCloseDescription.Size = New System.Drawing.Size(387, 70)
        Me.lblPointerCloseDescription.TabIndex = 11
        Me.lblPointerCloseDescription.TabStop = True
        '
        'chkPointerCloseNoRemind
        '
        Me.chkPointerCloseNoRemind.ActiveLinkColor = System.Drawing.Color.Black
        Me.chkPointerCloseNoRemind.BackColor = System.Drawing.Color.Transparent
        Me.chkPointerCloseNoRemind.LinkColor = System.Drawing.Color.Black
        Me.chkPointerCloseNoRemind.Location = New System.Drawing.Point(36, 172)
        Me.chkPointerCloseNoRemind.Name = "chkPointerCloseNoRemind"
        Me.chkPointerCloseNoRemind.Size = New System.Drawing.Size(108, 21)
        Me.chkPointerCloseNoRemind.TabIndex = 10
        Me.chkPointerCloseNoRemind.TabStop = True
        '
        'btnPointerCloseDone
        '
        Me.btnPointerCloseDone.BorderColor = System.Drawing.Color.Transparent
        Me.btnPointerCloseDone.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnPointerCloseDone.BorderStyleColorIsCustom = False
        Me.btnPointerCloseDone.CornerRadius = 0
        Me.btnPointerCloseDone.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.btnPointerCloseDone.DrawBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.btnPointerCloseDone.DrawFont = Nothing
        Me.btnPointerCloseDone.DrawText = "下一步"
        Me.btnPointerCloseDone.DrawTextColor = System.Drawing.Color.White
        Me.btnPointerCloseDone.Location = New System.Drawing.Point(-500, 219)
        Me.btnPointerCloseDone.Name = "btnPointerCloseDone"
        Me.btnPointerCloseDone.Size = New System.Drawing.Size(438, 29)
        Me.btnPointerCloseDone.TabIndex = 9
        '
        'picPointerCloseGif
        '
        Me.picPointerCloseGif.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picPointerCloseGif.Location = New System.Drawing.Point(-500, 0)
        Me.picPointerCloseGif.Name = "picPointerCloseGif"
        Me.picPointerCloseGif.Size = New System.Drawing.Size(315, 49)
        Me.picPointerCloseGif.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPointerCloseGif.TabIndex = 1
        Me.picPointerCloseGif.TabStop = False
        '
        'lblPointerCloseTitle
        '
        Me.lblPointerCloseTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPointerCloseTitle.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblPointerCloseTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblPointerCloseTitle.Location = New System.Drawing.Point(-500, 25)
        Me.lblPointerCloseTitle.Name = "lblPointerCloseTitle"
        Me.lblPointerCloseTitle.Size = New System.Drawing.Size(435, 15)
        Me.lblPointerCloseTitle.TabIndex = 5
        Me.lblPointerCloseTitle.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'pnlReleaseMouse
        '
        Me.pnlReleaseMouse.Controls.Add(Me.picAlert)
        Me.pnlReleaseMouse.Controls.Add(Me.lblReleaseMouse)
        Me.pnlReleaseMouse.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlReleaseMouse.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlReleaseMouse.Location = New System.Drawing.Point(0, 0)
        Me.pnlReleaseMouse.Name = "pnlReleaseMouse"
        Me.pnlReleaseMouse.Size = New System.Drawing.Size(0, 100)
        Me.pnlReleaseMouse.TabIndex = 120
        Me.pnlReleaseMouse.Visible = False
        '
        'picAlert
        '
        Me.picAlert.DrawBackColor = System.Drawing.Color.Transparent
        Me.picAlert.Location = New System.Drawing.Point(40, 16)
        Me.picAlert.Name = "picAlert"
        Me.picAlert.Size = New System.Drawing.Size(70, 70)
        Me.picAlert.TabIndex = 1
        Me.picAlert.TabStop = False
        '
        'lblReleaseMouse
        '
        Me.lblReleaseMouse.BackColor = System.Drawing.Color.Transparent
        Me.lblReleaseMouse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblReleaseMouse.Location = New System.Drawing.Point(128, 16)
        Me.lblReleaseMouse.Name = "lblReleaseMouse"
        Me.lblReleaseMouse.Size = New System.Drawing.Size(416, 70)
        Me.lblReleaseMouse.TabIndex = 0
        '
        'tmrReleaseCursor
        '
        '
        'pnlGuideBluetoothCast
        '
        Me.pnlGuideBluetoothCast.Controls.Add(Me.lnkBlueToothGuideCastText)
        Me.pnlGuideBluetoothCast.Controls.Add(Me.lnkBluetoothCastGuide)
        Me.pnlGuideBluetoothCast.Controls.Add(Me.chkNoReminderBluetoothCast)
        Me.pnlGuideBluetoothCast.Controls.Add(Me.btnDoneBluetoothGuideCast)
        Me.pnlGuideBluetoothCast.Controls.Add(Me.picBluetoothCast)
        Me.pnlGuideBluetoothCast.Controls.Add(Me.lblBluetoothGuideCastTitle)
        Me.pnlGuideBluetoothCast.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlGuideBluetoothCast.DrawBackColor = System.Drawing.Color.Empty
        Me.pnlGuideBluetoothCast.Location = New System.Drawing.Point(76, 276)
        Me.pnlGuideBluetoothCast.Name = "pnlGuideBluetoothCast"
        Me.pnlGuideBluetoothCast.Size = New System.Drawing.Size(0, 300)
        Me.pnlGuideBluetoothCast.TabIndex = 124
        Me.pnlGuideBluetoothCast.Visible = False
        '
        'lnkBlueToothGuideCastText
        '
        Me.lnkBlueToothGuideCastText.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lnkBlueToothGuideCastText.LinkColor = System.Drawing.Color.Blue
        Me.lnkBlueToothGuideCastText.Location = New System.Drawing.Point(51, 65)
        Me.lnkBlueToothGuideCastText.Name = "lnkBlueToothGuideCastText"
        Me.lnkBlueToothGuideCastText.Size = New System.Drawing.Size(387, 107)
        Me.lnkBlueToothGuideCastText.TabIndex = 11
        Me.lnkBlueToothGuideCastText.TabStop = True
        '
        'lnkBluetoothCastGuide
        '
        Me.lnkBluetoothCastGuide.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lnkBluetoothCastGuide.LinkColor = System.Drawing.Color.Blue
        Me.lnkBluetoothCastGuide.Location = New System.Drawing.Point(51, 185)
        Me.lnkBluetoothCastGuide.Name = "lnkBluetoothCastGuide"
        Me.lnkBluetoothCastGuide.Size = New System.Drawing.Size(387, 37)
        Me.lnkBluetoothCastGuide.TabIndex = 11
        Me.lnkBluetoothCastGuide.TabStop = True
        '
        'chkNoReminderBluetoothCast
        '
        Me.chkNoReminderBluetoothCast.ActiveForeColor = System.Drawing.Color.Black
        Me.chkNoReminderBluetoothCast.BackColor = System.Drawing.Color.Transparent
        Me.chkNoReminderBluetoothCast.DrawCheckBoxColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.chkNoReminderBluetoothCast.DrawEffectColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.chkNoReminderBluetoothCast.Location = New System.Drawing.Point(60, 250)
        Me.chkNoReminderBluetoothCast.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkNoReminderBluetoothCast.Name = "chkNoReminderBluetoothCast"
        Me.chkNoReminderBluetoothCast.Size = New System.Drawing.Size(108, 21)
        Me.chkNoReminderBluetoothCast.TabIndex = 10
        Me.chkNoReminderBluetoothCast.TabStop = True
        '
        'btnDoneBluetoothGuideCast
        '
        Me.btnDoneBluetoothGuideCast.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnDoneBluetoothGuideCast.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnDoneBluetoothGuideCast.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnDoneBluetoothGuideCast.DrawBorderColor = System.Drawing.Color.Transparent
        Me.btnDoneBluetoothGuideCast.DrawFont = Nothing
        Me.btnDoneBluetoothGuideCast.DrawText = Nothing
        Me.btnDoneBluetoothGuideCast.DrawTextColor = System.Drawing.Color.Empty
        Me.btnDoneBluetoothGuideCast.Location = New System.Drawing.Point(22, 219)
        Me.btnDoneBluetoothGuideCast.Name = "btnDoneBluetoothGuideCast"
        Me.btnDoneBluetoothGuideCast.Size = New System.Drawing.Size(172, 29)
        Me.btnDoneBluetoothGuideCast.TabIndex = 9
        '
        'picBluetoothCast
        '
        Me.picBluetoothCast.DrawBackColor = System.Drawing.Color.Transparent
        Me.picBluetoothCast.Location = New System.Drawing.Point(0, 0)
        Me.picBluetoothCast.Name = "picBluetoothCast"
        Me.picBluetoothCast.Size = New System.Drawing.Size(0, 49)
        Me.picBluetoothCast.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBluetoothCast.TabIndex = 1
        Me.picBluetoothCast.TabStop = False
        '
        'lblBluetoothGuideCastTitle
        '
        Me.lblBluetoothGuideCastTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblBluetoothGuideCastTitle.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBluetoothGuideCastTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblBluetoothGuideCastTitle.Location = New System.Drawing.Point(-500, 25)
        Me.lblBluetoothGuideCastTitle.Name = "lblBluetoothGuideCastTitle"
        Me.lblBluetoothGuideCastTitle.Size = New System.Drawing.Size(435, 15)
        Me.lblBluetoothGuideCastTitle.TabIndex = 5
        Me.lblBluetoothGuideCastTitle.Text = "有线连接缺少安卓通知管理器，请移动到无线提醒设置窗口，打开性能模式"
        '
        'btnStartControl
        '
        Me.btnStartControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnStartControl.BorderStyle = quameVik.Components.BorderStyle.None
        Me.btnStartControl.DrawBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnStartControl.DrawBorderColor = System.Drawing.Color.Transparent
        Me.btnStartControl.DrawFont = Nothing
        Me.btnStartControl.DrawText = "投影到电视"
        Me.btnStartControl.DrawTextColor = System.Drawing.Color.White
        Me.btnStartControl.Location = New System.Drawing.Point(3, 4)
        Me.btnStartControl.Name = "btnStartControl"
        Me.btnStartControl.Size = New System.Drawing.Size(64, 24)
        Me.btnStartControl.TabIndex = 27
        Me.btnStartControl.Visible = False
        '
        'ucAirMirrorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnStartControl)
        Me.Controls.Add(Me.pnlGuideBluetoothCast)
        Me.Controls.Add(Me.pnlReleaseMouse)
        Me.Controls.Add(Me.pnlGuidePointerClose)
        Me.Controls.Add(Me.pnlGuideAndroidAddonPermision)
        Me.Controls.Add(Me.pnlGuideAndroidInstallAddon)
        Me.Controls.Add(Me.pnlGuideBLE)
        Me.Controls.Add(Me.pnlGuideLock)
        Me.Controls.Add(Me.pnlGuideTouch)
        Me.Controls.Add(Me.pnlGuideBluetooth)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.btnListening)
        Me.Controls.Add(Me.btnGesture)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.txtInputBox)
        Me.Controls.Add(Me.pnlFunction)
        Me.Controls.Add(Me.pbScreenImage)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucAirMirrorControl"
        Me.pnlFunction.ResumeLayout(False)
        CType(Me.pbScreenImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSaveAS.ResumeLayout(False)
        Me.pnlContainer.ResumeLayout(False)
        Me.tlpTools.ResumeLayout(False)
        Me.pnlAnnotation.ResumeLayout(False)
        CType(Me.picAnnotationSeperator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideBluetooth.ResumeLayout(False)
        Me.pnlGuideBluetooth.PerformLayout()
        CType(Me.picBluetoothVedio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideTouch.ResumeLayout(False)
        CType(Me.picTouchVedio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideLock.ResumeLayout(False)
        Me.pnlGuideLock.PerformLayout()
        CType(Me.picLockVedio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideBLE.ResumeLayout(False)
        Me.pnlGuideBLE.PerformLayout()
        CType(Me.picBluetooth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideAndroidInstallAddon.ResumeLayout(False)
        CType(Me.picInstallAddon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideAndroidAddonPermision.ResumeLayout(False)
        CType(Me.picGuideAndroidAddonAuth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuidePointerClose.ResumeLayout(False)
        CType(Me.picPointerCloseGif3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPointerCloseGif2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPointerCloseGif, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReleaseMouse.ResumeLayout(False)
        CType(Me.picAlert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGuideBluetoothCast.ResumeLayout(False)
        CType(Me.picBluetoothCast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFunction As System.Windows.Forms.Panel
    Friend WithEvents btnTask As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnInput As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnMenu As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnHome As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnBack As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnScreenshot As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents pbScreenImage As quameVik.CoreModule.skPictureBox
    Friend WithEvents cmsSaveAS As quameVik.Components.tbContextMenuStrip
    Friend WithEvents smiSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFull As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents txtInputBox As System.Windows.Forms.TextBox
    Friend WithEvents timInputFocus As System.Windows.Forms.Timer
    Friend WithEvents smiSaveToClip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDefinition As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnVideo As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnMore As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnRotate As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnFileManagement As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnClipBoard As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnQuality As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnZoomOut As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnZoomIn As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnOrigin As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnFit As SoldeLia.tbMiddleCenterIconButton

    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents tlpTools As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDone As quameVik.Components.tbButton
    Friend WithEvents rdbRectangle As quameVik.Components.tbRadioButton
    Friend WithEvents btnUndo As quameVik.Components.tbButton
    Friend WithEvents rdbCircle As quameVik.Components.tbRadioButton
    Friend WithEvents rdbArrow As quameVik.Components.tbRadioButton
    Friend WithEvents rdbPen As quameVik.Components.tbRadioButton
    Friend WithEvents rdbText As quameVik.Components.tbRadioButton
    Friend WithEvents btnDiscard As quameVik.Components.tbButton
    Friend WithEvents pnlAnnotation As quameVik.Components.tbPanel
    Friend WithEvents picAnnotationSeperator As quameVik.Components.tbPictureBox
    Friend WithEvents tmrLongPress As System.Windows.Forms.Timer
    Friend WithEvents btnGesture As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnListening As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents picLoading As quameVik.Components.tbAnimatePictureBox
    Private WithEvents pnlGuideBluetooth As quameVik.Components.tbPanel
    Private WithEvents lblBluetoothDescription As System.Windows.Forms.LinkLabel
    Private WithEvents lnkBluetoothFail As System.Windows.Forms.LinkLabel
    Private WithEvents chkNotPromptBluetooth As quameVik.Components.tbCheckBox
    Private WithEvents btnMirroringOnlyBluetooth As quameVik.Components.tbButton
    Private WithEvents picBluetoothVedio As quameVik.Components.tbPictureBox
    Private WithEvents lblBluetooth As System.Windows.Forms.Label
    Private WithEvents pnlGuideTouch As quameVik.Components.tbPanel
    Private WithEvents lblAssistiveTouchDescription As System.Windows.Forms.LinkLabel
    Private WithEvents chkNotPromptTouch As System.Windows.Forms.LinkLabel
    Private WithEvents btnDoneTouch As quameVik.Components.tbButton
    Private WithEvents picTouchVedio As quameVik.Components.tbPictureBox
    Private WithEvents lblAssistiveTouch As System.Windows.Forms.Label
    Private WithEvents pnlGuideLock As quameVik.Components.tbPanel
    Private WithEvents lblGuideLockDescription As System.Windows.Forms.LinkLabel
    Private WithEvents chkNotPromptLock As System.Windows.Forms.LinkLabel
    Private WithEvents btnDoneLock As quameVik.Components.tbButton
    Private WithEvents picLockVedio As quameVik.Components.tbPictureBox
    Private WithEvents lblGuideLock As System.Windows.Forms.Label
    Private WithEvents pnlGuideBLE As quameVik.Components.tbPanel
    Private WithEvents lblLackOfBLE As System.Windows.Forms.LinkLabel
    Private WithEvents chkNotPromptBLE As quameVik.Components.tbCheckBox
    Private WithEvents btnMirroringOnlyBLE As quameVik.Components.tbButton
    Private WithEvents lnkStartControl As System.Windows.Forms.LinkLabel
    Private WithEvents lnkBLEProduct1 As System.Windows.Forms.LinkLabel
    Private WithEvents picBluetooth As quameVik.Components.tbPictureBox
    Private WithEvents lblBLE As System.Windows.Forms.Label
    Private WithEvents pnlGuideAndroidInstallAddon As quameVik.Components.tbPanel
    Private WithEvents lblAndroidInstallAddonText As System.Windows.Forms.LinkLabel
    Private WithEvents btnAndroidInstallAddon As quameVik.Components.tbButton
    Private WithEvents picInstallAddon As quameVik.Components.tbPictureBox
    Private WithEvents lblAndroidInstallAddonTitle As System.Windows.Forms.Label
    Private WithEvents pnlGuideAndroidAddonPermision As quameVik.Components.tbPanel
    Private WithEvents lblGuideAndroidAddonAuthText As System.Windows.Forms.LinkLabel
    Private WithEvents btnGuideAndroidAddonAuth As quameVik.Components.tbButton
    Private WithEvents picGuideAndroidAddonAuth As quameVik.Components.tbPictureBox
    Private WithEvents lblGuideAndroidAddonAuthTitle As System.Windows.Forms.Label
    Private WithEvents chkInstallAddon As System.Windows.Forms.LinkLabel
    Private WithEvents pnlGuidePointerClose As quameVik.Components.tbPanel
    Private WithEvents picPointerCloseGif3 As quameVik.Components.tbPictureBox
    Private WithEvents picPointerCloseGif2 As quameVik.Components.tbPictureBox
    Private WithEvents lblPointerCloseDescription3 As System.Windows.Forms.LinkLabel
    Private WithEvents lblPointerCloseDescription2 As System.Windows.Forms.LinkLabel
    Private WithEvents lblPointerCloseDescription As System.Windows.Forms.LinkLabel
    Private WithEvents chkPointerCloseNoRemind As System.Windows.Forms.LinkLabel
    Private WithEvents btnPointerCloseDone As quameVik.Components.tbButton
    Private WithEvents picPointerCloseGif As quameVik.Components.tbPictureBox
    Private WithEvents lblPointerCloseTitle As System.Windows.Forms.Label
    Friend WithEvents pnlReleaseMouse As quameVik.Components.tbPanel
    Friend WithEvents picAlert As quameVik.Components.tbPictureBox
    Friend WithEvents lblReleaseMouse As System.Windows.Forms.Label
    Friend WithEvents tmrReleaseCursor As System.Windows.Forms.Timer
    Private WithEvents pnlGuideBluetoothCast As quameVik.Components.tbPanel
    Private WithEvents lnkBlueToothGuideCastText As System.Windows.Forms.LinkLabel
    Private WithEvents lnkBluetoothCastGuide As System.Windows.Forms.LinkLabel
    Private WithEvents chkNoReminderBluetoothCast As quameVik.Components.tbCheckBox
    Private WithEvents btnDoneBluetoothGuideCast As quameVik.Components.tbButton
    Private WithEvents picBluetoothCast As quameVik.Components.tbPictureBox
    Private WithEvents lblBluetoothGuideCastTitle As System.Windows.Forms.Label
    Private WithEvents btnStartControl As quameVik.Components.tbButton

End Class
