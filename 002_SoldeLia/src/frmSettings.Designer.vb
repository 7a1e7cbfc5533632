<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.cbAutoRun = New quameVik.Components.tbCheckBox()
        Me.cbxLanguage = New System.Windows.Forms.ComboBox()
        Me.lblLanguage = New quameVik.Components.tbLabel()
        Me.lblFilePath = New quameVik.Components.tbLabel()
        Me.txtFilePath = New quameVik.Components.tbTextBox()
        Me.btnFilePath = New quameVik.Components.tbButton()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.TbLabel1 = New quameVik.Components.tbLabel()
        Me.btnSettings = New quameVik.Components.tbRadioButton()
        Me.btnTrust = New quameVik.Components.tbRadioButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnNotifySetting = New quameVik.Components.tbRadioButton()
        Me.pnlNotifySetting = New quameVik.Components.tbPanel()
        Me.Label8 = New quameVik.Components.tbLabel()
        Me.uctTrust = New SoldeLia.ucTrust()
        Me.TbLabel2 = New quameVik.Components.tbLabel()
        Me.btnAbout = New quameVik.Components.tbRadioButton()
        Me.pnlAbout = New System.Windows.Forms.Panel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDeviceName = New quameVik.Components.tbLabel()
        Me.lblDeviceNameValue = New quameVik.Components.tbLabel()
        Me.lblMouse = New System.Windows.Forms.Label()
        Me.lblIOSFirmware = New System.Windows.Forms.Label()
        Me.lblMouseMode = New System.Windows.Forms.Label()
        Me.lblMouseSensitivity = New System.Windows.Forms.Label()
        Me.rdoMouseModeClick = New quameVik.Components.tbRadioButton()
        Me.barMouse = New quameVik.Components.tbControlBar()
        Me.lblMouseDirection = New System.Windows.Forms.Label()
        Me.rdoMouseModeTouch = New quameVik.Components.tbRadioButton()
        Me.chkMouseDirection = New quameVik.Components.tbCheckBox()
        Me.pnlControlCenter = New quameVik.Components.tbPanel()
        Me.txtControlCenter = New quameVik.Components.tbTextBox()
        Me.pnlNotificationCenter = New quameVik.Components.tbPanel()
        Me.txtNoticeCenter = New quameVik.Components.tbTextBox()
        Me.btnControlCenter = New quameVik.Components.tbButton()
        Me.btnNoticeCenter = New quameVik.Components.tbButton()
        Me.lblHotKey = New System.Windows.Forms.Label()
        Me.pnlReleaseCursor = New quameVik.Components.tbPanel()
        Me.txtUnlockMouse = New quameVik.Components.tbTextBox()
        Me.pnlTaskList = New quameVik.Components.tbPanel()
        Me.txtTask = New quameVik.Components.tbTextBox()
        Me.pnlHome = New quameVik.Components.tbPanel()
        Me.txtHome = New quameVik.Components.tbTextBox()
        Me.pnlBack = New quameVik.Components.tbPanel()
        Me.txtReturn = New quameVik.Components.tbTextBox()
        Me.btnUnlockMouse = New quameVik.Components.tbButton()
        Me.btnHome = New quameVik.Components.tbButton()
        Me.btnTask = New quameVik.Components.tbButton()
        Me.btnReturn = New quameVik.Components.tbButton()
        Me.txtDeviceName = New quameVik.Components.tbTextBox()
        Me.btnEdit = New quameVik.Components.tbButtonEx()
        Me.btnCancelDeviceName = New quameVik.Components.tbButtonEx()
        Me.btnSaveDeviceName = New quameVik.Components.tbButtonEx()
        Me.pnlAirPlay = New quameVik.Components.tbPanel()
        Me.lblAirPlayTitle = New System.Windows.Forms.Label()
        Me.TbLabel3 = New quameVik.Components.tbLabel()
        Me.TbTextBox6 = New quameVik.Components.tbTextBox()
        Me.TbTextBox5 = New quameVik.Components.tbTextBox()
        Me.TbTextBox4 = New quameVik.Components.tbTextBox()
        Me.TbTextBox3 = New quameVik.Components.tbTextBox()
        Me.TbTextBox2 = New quameVik.Components.tbTextBox()
        Me.TbTextBox1 = New quameVik.Components.tbTextBox()
        Me.btnAirPlay = New quameVik.Components.tbRadioButton()
        Me.lblAirPlayStatus = New System.Windows.Forms.Label()
        Me.lblAutoStartAirPlay = New System.Windows.Forms.Label()
        Me.cbAutoRunAirPlay = New quameVik.Components.tbCheckBox()
        Me.cbAirPlayStatus = New quameVik.Components.tbCheckBox()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lblShortcutTip = New System.Windows.Forms.Label()
        Me.lblAirPlayVIP = New System.Windows.Forms.LinkLabel()
        Me.btnBLE = New quameVik.Components.tbRadioButton()
        Me.pnlBLE = New quameVik.Components.tbPanel()
        Me.lnkBLE = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnUSB = New quameVik.Components.tbRadioButton()
        Me.pnlUSB = New quameVik.Components.tbPanel()
        Me.cbxiOSQuality = New System.Windows.Forms.ComboBox()
        Me.cbxiOSResolution = New System.Windows.Forms.ComboBox()
        Me.cbxAndroidResolution = New System.Windows.Forms.ComboBox()
        Me.lblUSBAndroid = New System.Windows.Forms.Label()
        Me.lblUSBiOS = New System.Windows.Forms.Label()
        Me.lbliOSFPS = New System.Windows.Forms.Label()
        Me.lbliOSResolution = New System.Windows.Forms.Label()
        Me.lblAndroidFPS = New System.Windows.Forms.Label()
        Me.lblAndroidResolution = New System.Windows.Forms.Label()
        Me.TbLabel4 = New quameVik.Components.tbLabel()
        Me.rdb20 = New quameVik.Components.tbRadioButton()
        Me.rdb40 = New quameVik.Components.tbRadioButton()
        Me.pnlAndroidFPS = New quameVik.Components.tbPanel()
        Me.rdb120 = New quameVik.Components.tbRadioButton()
        Me.rdb100 = New quameVik.Components.tbRadioButton()
        Me.rdb80 = New quameVik.Components.tbRadioButton()
        Me.rdb60 = New quameVik.Components.tbRadioButton()
        Me.TbLabel5 = New quameVik.Components.tbLabel()
        Me.lblAutConnectUSB = New System.Windows.Forms.Label()
        Me.chkAutoConnectUSB = New quameVik.Components.tbCheckBox()
        Me.pnlDownArrow = New quameVik.Components.tbPanel()
        Me.txtDownArrow = New quameVik.Components.tbTextBox()
        Me.pnlUpArrow = New quameVik.Components.tbPanel()
        Me.txtUpArrow = New quameVik.Components.tbTextBox()
        Me.btnDownArrow = New quameVik.Components.tbButton()
        Me.btnUpArrow = New quameVik.Components.tbButton()
        Me.btnLog = New quameVik.Components.tbRadioButton()
        Me.pnlLOG = New quameVik.Components.tbPanel()
        Me.txtType = New quameVik.CoreModule.skTextBox()
        Me.SkLabel1 = New quameVik.CoreModule.skLabel()
        Me.txtJiraID = New quameVik.CoreModule.skTextBox()
        Me.SkLabel2 = New quameVik.CoreModule.skLabel()
        Me.btnClearLog = New quameVik.Components.tbButton()
        Me.btnCreateLog = New quameVik.Components.tbButton()
        Me.btnUploadJIRA = New quameVik.Components.tbButton()
        Me.btnOpenLog = New quameVik.Components.tbButton()
        Me.pnlSettings.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlNotifySetting.SuspendLayout()
        Me.pnlAbout.SuspendLayout()
        Me.pnlControlCenter.SuspendLayout()
        Me.pnlNotificationCenter.SuspendLayout()
        Me.pnlReleaseCursor.SuspendLayout()
        Me.pnlTaskList.SuspendLayout()
        Me.pnlHome.SuspendLayout()
        Me.pnlBack.SuspendLayout()
        Me.pnlAirPlay.SuspendLayout()
        Me.pnlBLE.SuspendLayout()
        Me.pnlUSB.SuspendLayout()
        Me.pnlAndroidFPS.SuspendLayout()
        Me.pnlDownArrow.SuspendLayout()
        Me.pnlUpArrow.SuspendLayout()
        Me.pnlLOG.SuspendLayout()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Controls.Add(Me.btnSettings)
        Me.pnlTop.Controls.Add(Me.btnTrust)
        Me.pnlTop.Controls.Add(Me.btnNotifySetting)
        Me.pnlTop.Controls.Add(Me.btnAbout)
        Me.pnlTop.Controls.Add(Me.btnAirPlay)
        Me.pnlTop.Controls.Add(Me.btnBLE)
        Me.pnlTop.Controls.Add(Me.btnUSB)
        Me.pnlTop.Controls.Add(Me.btnLog)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(720, 40)
        Me.pnlTop.TabIndex = 0
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(4, 4)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(76, 32)
        Me.btnSettings.TabIndex = 0
        Me.btnSettings.Text = "General"
        '
        'btnTrust
        '
        Me.btnTrust.Location = New System.Drawing.Point(82, 4)
        Me.btnTrust.Name = "btnTrust"
        Me.btnTrust.Size = New System.Drawing.Size(76, 32)
        Me.btnTrust.TabIndex = 1
        Me.btnTrust.Text = "Trusted devices"
        '
        'btnNotifySetting
        '
        Me.btnNotifySetting.Location = New System.Drawing.Point(160, 4)
        Me.btnNotifySetting.Name = "btnNotifySetting"
        Me.btnNotifySetting.Size = New System.Drawing.Size(76, 32)
        Me.btnNotifySetting.TabIndex = 2
        Me.btnNotifySetting.Text = "Mouse and keys"
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(238, 4)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(76, 32)
        Me.btnAbout.TabIndex = 3
        Me.btnAbout.Text = "About"
        '
        'btnAirPlay
        '
        Me.btnAirPlay.Location = New System.Drawing.Point(316, 4)
        Me.btnAirPlay.Name = "btnAirPlay"
        Me.btnAirPlay.Size = New System.Drawing.Size(76, 32)
        Me.btnAirPlay.TabIndex = 4
        Me.btnAirPlay.Text = "AirPlay"
        '
        'btnBLE
        '
        Me.btnBLE.Location = New System.Drawing.Point(394, 4)
        Me.btnBLE.Name = "btnBLE"
        Me.btnBLE.Size = New System.Drawing.Size(76, 32)
        Me.btnBLE.TabIndex = 5
        Me.btnBLE.Text = "Bluetooth"
        '
        'btnUSB
        '
        Me.btnUSB.Location = New System.Drawing.Point(472, 4)
        Me.btnUSB.Name = "btnUSB"
        Me.btnUSB.Size = New System.Drawing.Size(76, 32)
        Me.btnUSB.TabIndex = 6
        Me.btnUSB.Text = "USB"
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(550, 4)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(76, 32)
        Me.btnLog.TabIndex = 7
        Me.btnLog.Text = "Log"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(636, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 32)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'pnlSettings
        '
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSettings.Controls.Add(Me.TbLabel1)
        Me.pnlSettings.Controls.Add(Me.lblDeviceName)
        Me.pnlSettings.Controls.Add(Me.txtDeviceName)
        Me.pnlSettings.Controls.Add(Me.btnEdit)
        Me.pnlSettings.Controls.Add(Me.btnSaveDeviceName)
        Me.pnlSettings.Controls.Add(Me.btnCancelDeviceName)
        Me.pnlSettings.Controls.Add(Me.lblDeviceNameValue)
        Me.pnlSettings.Controls.Add(Me.lblLanguage)
        Me.pnlSettings.Controls.Add(Me.cbxLanguage)
        Me.pnlSettings.Controls.Add(Me.cbAutoRun)
        Me.pnlSettings.Controls.Add(Me.lblFilePath)
        Me.pnlSettings.Controls.Add(Me.txtFilePath)
        Me.pnlSettings.Controls.Add(Me.btnFilePath)
        Me.pnlSettings.Location = New System.Drawing.Point(0, 40)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(720, 520)
        Me.pnlSettings.TabIndex = 1
        '
        'TbLabel1
        '
        Me.TbLabel1.Location = New System.Drawing.Point(20, 20)
        Me.TbLabel1.Name = "TbLabel1"
        Me.TbLabel1.Size = New System.Drawing.Size(660, 24)
        Me.TbLabel1.TabIndex = 0
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Location = New System.Drawing.Point(20, 52)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(170, 24)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "Device name"
        '
        'txtDeviceName
        '
        Me.txtDeviceName.Location = New System.Drawing.Point(200, 52)
        Me.txtDeviceName.Name = "txtDeviceName"
        Me.txtDeviceName.Size = New System.Drawing.Size(220, 24)
        Me.txtDeviceName.TabIndex = 2
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(430, 50)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 28)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Edit"
        '
        'btnSaveDeviceName
        '
        Me.btnSaveDeviceName.Location = New System.Drawing.Point(506, 50)
        Me.btnSaveDeviceName.Name = "btnSaveDeviceName"
        Me.btnSaveDeviceName.Size = New System.Drawing.Size(70, 28)
        Me.btnSaveDeviceName.TabIndex = 4
        Me.btnSaveDeviceName.Text = "Save"
        '
        'btnCancelDeviceName
        '
        Me.btnCancelDeviceName.Location = New System.Drawing.Point(582, 50)
        Me.btnCancelDeviceName.Name = "btnCancelDeviceName"
        Me.btnCancelDeviceName.Size = New System.Drawing.Size(70, 28)
        Me.btnCancelDeviceName.TabIndex = 5
        Me.btnCancelDeviceName.Text = "Cancel"
        '
        'lblDeviceNameValue
        '
        Me.lblDeviceNameValue.Location = New System.Drawing.Point(200, 84)
        Me.lblDeviceNameValue.Name = "lblDeviceNameValue"
        Me.lblDeviceNameValue.Size = New System.Drawing.Size(450, 24)
        Me.lblDeviceNameValue.TabIndex = 6
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(20, 116)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(170, 24)
        Me.lblLanguage.TabIndex = 7
        Me.lblLanguage.Text = "Language"
        '
        'cbxLanguage
        '
        Me.cbxLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLanguage.FormattingEnabled = True
        Me.cbxLanguage.Location = New System.Drawing.Point(200, 116)
        Me.cbxLanguage.Name = "cbxLanguage"
        Me.cbxLanguage.Size = New System.Drawing.Size(220, 24)
        Me.cbxLanguage.TabIndex = 8
        '
        'cbAutoRun
        '
        Me.cbAutoRun.Location = New System.Drawing.Point(20, 148)
        Me.cbAutoRun.Name = "cbAutoRun"
        Me.cbAutoRun.Size = New System.Drawing.Size(400, 24)
        Me.cbAutoRun.TabIndex = 9
        Me.cbAutoRun.Text = "Start with Windows"
        '
        'lblFilePath
        '
        Me.lblFilePath.Location = New System.Drawing.Point(20, 180)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(170, 24)
        Me.lblFilePath.TabIndex = 10
        Me.lblFilePath.Text = "Receive folder"
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(200, 180)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(380, 24)
        Me.txtFilePath.TabIndex = 11
        '
        'btnFilePath
        '
        Me.btnFilePath.Location = New System.Drawing.Point(590, 178)
        Me.btnFilePath.Name = "btnFilePath"
        Me.btnFilePath.Size = New System.Drawing.Size(90, 28)
        Me.btnFilePath.TabIndex = 12
        Me.btnFilePath.Text = "Browse..."
        '
        'uctTrust
        '
        Me.uctTrust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctTrust.Location = New System.Drawing.Point(0, 40)
        Me.uctTrust.Name = "uctTrust"
        Me.uctTrust.Size = New System.Drawing.Size(720, 520)
        Me.uctTrust.TabIndex = 2
        '
        'pnlNotifySetting
        '
        Me.pnlNotifySetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNotifySetting.AutoScroll = True
        Me.pnlNotifySetting.Controls.Add(Me.Label8)
        Me.pnlNotifySetting.Controls.Add(Me.lblMouse)
        Me.pnlNotifySetting.Controls.Add(Me.lblIOSFirmware)
        Me.pnlNotifySetting.Controls.Add(Me.lblMouseMode)
        Me.pnlNotifySetting.Controls.Add(Me.rdoMouseModeClick)
        Me.pnlNotifySetting.Controls.Add(Me.rdoMouseModeTouch)
        Me.pnlNotifySetting.Controls.Add(Me.lblMouseSensitivity)
        Me.pnlNotifySetting.Controls.Add(Me.barMouse)
        Me.pnlNotifySetting.Controls.Add(Me.lblMouseDirection)
        Me.pnlNotifySetting.Controls.Add(Me.chkMouseDirection)
        Me.pnlNotifySetting.Controls.Add(Me.lblHotKey)
        Me.pnlNotifySetting.Controls.Add(Me.pnlControlCenter)
        Me.pnlNotifySetting.Controls.Add(Me.pnlNotificationCenter)
        Me.pnlNotifySetting.Controls.Add(Me.pnlReleaseCursor)
        Me.pnlNotifySetting.Controls.Add(Me.pnlTaskList)
        Me.pnlNotifySetting.Controls.Add(Me.pnlHome)
        Me.pnlNotifySetting.Controls.Add(Me.pnlBack)
        Me.pnlNotifySetting.Controls.Add(Me.pnlUpArrow)
        Me.pnlNotifySetting.Controls.Add(Me.pnlDownArrow)
        Me.pnlNotifySetting.Controls.Add(Me.lblShortcutTip)
        Me.pnlNotifySetting.Location = New System.Drawing.Point(0, 40)
        Me.pnlNotifySetting.Name = "pnlNotifySetting"
        Me.pnlNotifySetting.Size = New System.Drawing.Size(720, 520)
        Me.pnlNotifySetting.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(20, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(660, 24)
        Me.Label8.TabIndex = 0
        '
        'lblMouse
        '
        Me.lblMouse.Location = New System.Drawing.Point(20, 52)
        Me.lblMouse.Name = "lblMouse"
        Me.lblMouse.Size = New System.Drawing.Size(660, 24)
        Me.lblMouse.TabIndex = 1
        Me.lblMouse.Text = "Mouse"
        '
        'lblIOSFirmware
        '
        Me.lblIOSFirmware.Location = New System.Drawing.Point(20, 84)
        Me.lblIOSFirmware.Name = "lblIOSFirmware"
        Me.lblIOSFirmware.Size = New System.Drawing.Size(660, 24)
        Me.lblIOSFirmware.TabIndex = 2
        '
        'lblMouseMode
        '
        Me.lblMouseMode.Location = New System.Drawing.Point(20, 116)
        Me.lblMouseMode.Name = "lblMouseMode"
        Me.lblMouseMode.Size = New System.Drawing.Size(170, 24)
        Me.lblMouseMode.TabIndex = 3
        Me.lblMouseMode.Text = "Mouse mode"
        '
        'rdoMouseModeClick
        '
        Me.rdoMouseModeClick.Location = New System.Drawing.Point(200, 116)
        Me.rdoMouseModeClick.Name = "rdoMouseModeClick"
        Me.rdoMouseModeClick.Size = New System.Drawing.Size(100, 24)
        Me.rdoMouseModeClick.TabIndex = 4
        Me.rdoMouseModeClick.Text = "Click"
        '
        'rdoMouseModeTouch
        '
        Me.rdoMouseModeTouch.Location = New System.Drawing.Point(310, 116)
        Me.rdoMouseModeTouch.Name = "rdoMouseModeTouch"
        Me.rdoMouseModeTouch.Size = New System.Drawing.Size(100, 24)
        Me.rdoMouseModeTouch.TabIndex = 5
        Me.rdoMouseModeTouch.Text = "Touch"
        '
        'lblMouseSensitivity
        '
        Me.lblMouseSensitivity.Location = New System.Drawing.Point(20, 148)
        Me.lblMouseSensitivity.Name = "lblMouseSensitivity"
        Me.lblMouseSensitivity.Size = New System.Drawing.Size(170, 24)
        Me.lblMouseSensitivity.TabIndex = 6
        Me.lblMouseSensitivity.Text = "Sensitivity"
        '
        'barMouse
        '
        Me.barMouse.Location = New System.Drawing.Point(200, 150)
        Me.barMouse.Name = "barMouse"
        Me.barMouse.Size = New System.Drawing.Size(220, 20)
        Me.barMouse.TabIndex = 7
        '
        'lblMouseDirection
        '
        Me.lblMouseDirection.Location = New System.Drawing.Point(20, 180)
        Me.lblMouseDirection.Name = "lblMouseDirection"
        Me.lblMouseDirection.Size = New System.Drawing.Size(170, 24)
        Me.lblMouseDirection.TabIndex = 8
        Me.lblMouseDirection.Text = "Follow phone rotation"
        '
        'chkMouseDirection
        '
        Me.chkMouseDirection.Location = New System.Drawing.Point(200, 180)
        Me.chkMouseDirection.Name = "chkMouseDirection"
        Me.chkMouseDirection.Size = New System.Drawing.Size(24, 24)
        Me.chkMouseDirection.TabIndex = 9
        '
        'lblHotKey
        '
        Me.lblHotKey.Location = New System.Drawing.Point(20, 212)
        Me.lblHotKey.Name = "lblHotKey"
        Me.lblHotKey.Size = New System.Drawing.Size(660, 24)
        Me.lblHotKey.TabIndex = 10
        Me.lblHotKey.Text = "Shortcut keys"
        '
        'pnlControlCenter
        '
        Me.pnlControlCenter.Controls.Add(Me.txtControlCenter)
        Me.pnlControlCenter.Controls.Add(Me.btnControlCenter)
        Me.pnlControlCenter.Location = New System.Drawing.Point(200, 242)
        Me.pnlControlCenter.Name = "pnlControlCenter"
        Me.pnlControlCenter.Size = New System.Drawing.Size(300, 28)
        Me.pnlControlCenter.TabIndex = 11
        '
        'pnlNotificationCenter
        '
        Me.pnlNotificationCenter.Controls.Add(Me.txtNoticeCenter)
        Me.pnlNotificationCenter.Controls.Add(Me.btnNoticeCenter)
        Me.pnlNotificationCenter.Location = New System.Drawing.Point(200, 274)
        Me.pnlNotificationCenter.Name = "pnlNotificationCenter"
        Me.pnlNotificationCenter.Size = New System.Drawing.Size(300, 28)
        Me.pnlNotificationCenter.TabIndex = 12
        '
        'pnlReleaseCursor
        '
        Me.pnlReleaseCursor.Controls.Add(Me.txtUnlockMouse)
        Me.pnlReleaseCursor.Controls.Add(Me.btnUnlockMouse)
        Me.pnlReleaseCursor.Location = New System.Drawing.Point(200, 306)
        Me.pnlReleaseCursor.Name = "pnlReleaseCursor"
        Me.pnlReleaseCursor.Size = New System.Drawing.Size(300, 28)
        Me.pnlReleaseCursor.TabIndex = 13
        '
        'pnlTaskList
        '
        Me.pnlTaskList.Controls.Add(Me.txtTask)
        Me.pnlTaskList.Controls.Add(Me.btnTask)
        Me.pnlTaskList.Location = New System.Drawing.Point(200, 338)
        Me.pnlTaskList.Name = "pnlTaskList"
        Me.pnlTaskList.Size = New System.Drawing.Size(300, 28)
        Me.pnlTaskList.TabIndex = 14
        '
        'pnlHome
        '
        Me.pnlHome.Controls.Add(Me.txtHome)
        Me.pnlHome.Controls.Add(Me.btnHome)
        Me.pnlHome.Location = New System.Drawing.Point(200, 370)
        Me.pnlHome.Name = "pnlHome"
        Me.pnlHome.Size = New System.Drawing.Size(300, 28)
        Me.pnlHome.TabIndex = 15
        '
        'pnlBack
        '
        Me.pnlBack.Controls.Add(Me.txtReturn)
        Me.pnlBack.Controls.Add(Me.btnReturn)
        Me.pnlBack.Location = New System.Drawing.Point(200, 402)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(300, 28)
        Me.pnlBack.TabIndex = 16
        '
        'pnlUpArrow
        '
        Me.pnlUpArrow.Controls.Add(Me.txtUpArrow)
        Me.pnlUpArrow.Controls.Add(Me.btnUpArrow)
        Me.pnlUpArrow.Location = New System.Drawing.Point(200, 434)
        Me.pnlUpArrow.Name = "pnlUpArrow"
        Me.pnlUpArrow.Size = New System.Drawing.Size(300, 28)
        Me.pnlUpArrow.TabIndex = 17
        '
        'pnlDownArrow
        '
        Me.pnlDownArrow.Controls.Add(Me.txtDownArrow)
        Me.pnlDownArrow.Controls.Add(Me.btnDownArrow)
        Me.pnlDownArrow.Location = New System.Drawing.Point(200, 466)
        Me.pnlDownArrow.Name = "pnlDownArrow"
        Me.pnlDownArrow.Size = New System.Drawing.Size(300, 28)
        Me.pnlDownArrow.TabIndex = 18
        '
        'lblShortcutTip
        '
        Me.lblShortcutTip.Location = New System.Drawing.Point(20, 500)
        Me.lblShortcutTip.Name = "lblShortcutTip"
        Me.lblShortcutTip.Size = New System.Drawing.Size(660, 24)
        Me.lblShortcutTip.TabIndex = 19
        '
        'txtControlCenter
        '
        Me.txtControlCenter.Location = New System.Drawing.Point(0, 2)
        Me.txtControlCenter.Name = "txtControlCenter"
        Me.txtControlCenter.Size = New System.Drawing.Size(220, 24)
        Me.txtControlCenter.TabIndex = 0
        '
        'btnControlCenter
        '
        Me.btnControlCenter.Location = New System.Drawing.Point(226, 0)
        Me.btnControlCenter.Name = "btnControlCenter"
        Me.btnControlCenter.Size = New System.Drawing.Size(70, 28)
        Me.btnControlCenter.TabIndex = 1
        Me.btnControlCenter.Text = "Set"
        '
        'txtNoticeCenter
        '
        Me.txtNoticeCenter.Location = New System.Drawing.Point(0, 2)
        Me.txtNoticeCenter.Name = "txtNoticeCenter"
        Me.txtNoticeCenter.Size = New System.Drawing.Size(220, 24)
        Me.txtNoticeCenter.TabIndex = 0
        '
        'btnNoticeCenter
        '
        Me.btnNoticeCenter.Location = New System.Drawing.Point(226, 0)
        Me.btnNoticeCenter.Name = "btnNoticeCenter"
        Me.btnNoticeCenter.Size = New System.Drawing.Size(70, 28)
        Me.btnNoticeCenter.TabIndex = 1
        Me.btnNoticeCenter.Text = "Set"
        '
        'txtUnlockMouse
        '
        Me.txtUnlockMouse.Location = New System.Drawing.Point(0, 2)
        Me.txtUnlockMouse.Name = "txtUnlockMouse"
        Me.txtUnlockMouse.Size = New System.Drawing.Size(220, 24)
        Me.txtUnlockMouse.TabIndex = 0
        '
        'btnUnlockMouse
        '
        Me.btnUnlockMouse.Location = New System.Drawing.Point(226, 0)
        Me.btnUnlockMouse.Name = "btnUnlockMouse"
        Me.btnUnlockMouse.Size = New System.Drawing.Size(70, 28)
        Me.btnUnlockMouse.TabIndex = 1
        Me.btnUnlockMouse.Text = "Set"
        '
        'txtTask
        '
        Me.txtTask.Location = New System.Drawing.Point(0, 2)
        Me.txtTask.Name = "txtTask"
        Me.txtTask.Size = New System.Drawing.Size(220, 24)
        Me.txtTask.TabIndex = 0
        '
        'btnTask
        '
        Me.btnTask.Location = New System.Drawing.Point(226, 0)
        Me.btnTask.Name = "btnTask"
        Me.btnTask.Size = New System.Drawing.Size(70, 28)
        Me.btnTask.TabIndex = 1
        Me.btnTask.Text = "Set"
        '
        'txtHome
        '
        Me.txtHome.Location = New System.Drawing.Point(0, 2)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.Size = New System.Drawing.Size(220, 24)
        Me.txtHome.TabIndex = 0
        '
        'btnHome
        '
        Me.btnHome.Location = New System.Drawing.Point(226, 0)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(70, 28)
        Me.btnHome.TabIndex = 1
        Me.btnHome.Text = "Set"
        '
        'txtReturn
        '
        Me.txtReturn.Location = New System.Drawing.Point(0, 2)
        Me.txtReturn.Name = "txtReturn"
        Me.txtReturn.Size = New System.Drawing.Size(220, 24)
        Me.txtReturn.TabIndex = 0
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(226, 0)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(70, 28)
        Me.btnReturn.TabIndex = 1
        Me.btnReturn.Text = "Set"
        '
        'txtUpArrow
        '
        Me.txtUpArrow.Location = New System.Drawing.Point(0, 2)
        Me.txtUpArrow.Name = "txtUpArrow"
        Me.txtUpArrow.Size = New System.Drawing.Size(220, 24)
        Me.txtUpArrow.TabIndex = 0
        '
        'btnUpArrow
        '
        Me.btnUpArrow.Location = New System.Drawing.Point(226, 0)
        Me.btnUpArrow.Name = "btnUpArrow"
        Me.btnUpArrow.Size = New System.Drawing.Size(70, 28)
        Me.btnUpArrow.TabIndex = 1
        Me.btnUpArrow.Text = "Set"
        '
        'txtDownArrow
        '
        Me.txtDownArrow.Location = New System.Drawing.Point(0, 2)
        Me.txtDownArrow.Name = "txtDownArrow"
        Me.txtDownArrow.Size = New System.Drawing.Size(220, 24)
        Me.txtDownArrow.TabIndex = 0
        '
        'btnDownArrow
        '
        Me.btnDownArrow.Location = New System.Drawing.Point(226, 0)
        Me.btnDownArrow.Name = "btnDownArrow"
        Me.btnDownArrow.Size = New System.Drawing.Size(70, 28)
        Me.btnDownArrow.TabIndex = 1
        Me.btnDownArrow.Text = "Set"
        '
        'pnlAbout
        '
        Me.pnlAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAbout.Controls.Add(Me.TbLabel2)
        Me.pnlAbout.Location = New System.Drawing.Point(0, 40)
        Me.pnlAbout.Name = "pnlAbout"
        Me.pnlAbout.Size = New System.Drawing.Size(720, 520)
        Me.pnlAbout.TabIndex = 4
        '
        'TbLabel2
        '
        Me.TbLabel2.Location = New System.Drawing.Point(20, 20)
        Me.TbLabel2.Name = "TbLabel2"
        Me.TbLabel2.Size = New System.Drawing.Size(660, 24)
        Me.TbLabel2.TabIndex = 0
        '
        'pnlAirPlay
        '
        Me.pnlAirPlay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAirPlay.Controls.Add(Me.lblAirPlayTitle)
        Me.pnlAirPlay.Controls.Add(Me.lblAirPlayStatus)
        Me.pnlAirPlay.Controls.Add(Me.cbAirPlayStatus)
        Me.pnlAirPlay.Controls.Add(Me.picLoading)
        Me.pnlAirPlay.Controls.Add(Me.lblAutoStartAirPlay)
        Me.pnlAirPlay.Controls.Add(Me.cbAutoRunAirPlay)
        Me.pnlAirPlay.Controls.Add(Me.TbLabel3)
        Me.pnlAirPlay.Controls.Add(Me.TbTextBox1)
        Me.pnlAirPlay.Controls.Add(Me.TbTextBox2)
        Me.pnlAirPlay.Controls.Add(Me.TbTextBox3)
        Me.pnlAirPlay.Controls.Add(Me.TbTextBox4)
        Me.pnlAirPlay.Controls.Add(Me.TbTextBox5)
        Me.pnlAirPlay.Controls.Add(Me.TbTextBox6)
        Me.pnlAirPlay.Controls.Add(Me.lblAirPlayVIP)
        Me.pnlAirPlay.Location = New System.Drawing.Point(0, 40)
        Me.pnlAirPlay.Name = "pnlAirPlay"
        Me.pnlAirPlay.Size = New System.Drawing.Size(720, 520)
        Me.pnlAirPlay.TabIndex = 5
        '
        'lblAirPlayTitle
        '
        Me.lblAirPlayTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblAirPlayTitle.Name = "lblAirPlayTitle"
        Me.lblAirPlayTitle.Size = New System.Drawing.Size(660, 24)
        Me.lblAirPlayTitle.TabIndex = 0
        Me.lblAirPlayTitle.Text = "AirPlay"
        '
        'lblAirPlayStatus
        '
        Me.lblAirPlayStatus.Location = New System.Drawing.Point(20, 52)
        Me.lblAirPlayStatus.Name = "lblAirPlayStatus"
        Me.lblAirPlayStatus.Size = New System.Drawing.Size(170, 24)
        Me.lblAirPlayStatus.TabIndex = 1
        Me.lblAirPlayStatus.Text = "AirPlay receiver"
        '
        'cbAirPlayStatus
        '
        Me.cbAirPlayStatus.Location = New System.Drawing.Point(200, 52)
        Me.cbAirPlayStatus.Name = "cbAirPlayStatus"
        Me.cbAirPlayStatus.Size = New System.Drawing.Size(24, 24)
        Me.cbAirPlayStatus.TabIndex = 2
        '
        'picLoading
        '
        Me.picLoading.Location = New System.Drawing.Point(234, 52)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(24, 24)
        Me.picLoading.TabStop = False
        Me.picLoading.TabIndex = 3
        '
        'lblAutoStartAirPlay
        '
        Me.lblAutoStartAirPlay.Location = New System.Drawing.Point(20, 84)
        Me.lblAutoStartAirPlay.Name = "lblAutoStartAirPlay"
        Me.lblAutoStartAirPlay.Size = New System.Drawing.Size(170, 24)
        Me.lblAutoStartAirPlay.TabIndex = 4
        Me.lblAutoStartAirPlay.Text = "Start AirPlay with the program"
        '
        'cbAutoRunAirPlay
        '
        Me.cbAutoRunAirPlay.Location = New System.Drawing.Point(200, 84)
        Me.cbAutoRunAirPlay.Name = "cbAutoRunAirPlay"
        Me.cbAutoRunAirPlay.Size = New System.Drawing.Size(24, 24)
        Me.cbAutoRunAirPlay.TabIndex = 5
        '
        'TbLabel3
        '
        Me.TbLabel3.Location = New System.Drawing.Point(20, 116)
        Me.TbLabel3.Name = "TbLabel3"
        Me.TbLabel3.Size = New System.Drawing.Size(170, 24)
        Me.TbLabel3.TabIndex = 6
        '
        'TbTextBox1
        '
        Me.TbTextBox1.Location = New System.Drawing.Point(200, 116)
        Me.TbTextBox1.Name = "TbTextBox1"
        Me.TbTextBox1.Size = New System.Drawing.Size(28, 24)
        Me.TbTextBox1.TabIndex = 7
        '
        'TbTextBox2
        '
        Me.TbTextBox2.Location = New System.Drawing.Point(234, 116)
        Me.TbTextBox2.Name = "TbTextBox2"
        Me.TbTextBox2.Size = New System.Drawing.Size(28, 24)
        Me.TbTextBox2.TabIndex = 8
        '
        'TbTextBox3
        '
        Me.TbTextBox3.Location = New System.Drawing.Point(268, 116)
        Me.TbTextBox3.Name = "TbTextBox3"
        Me.TbTextBox3.Size = New System.Drawing.Size(28, 24)
        Me.TbTextBox3.TabIndex = 9
        '
        'TbTextBox4
        '
        Me.TbTextBox4.Location = New System.Drawing.Point(302, 116)
        Me.TbTextBox4.Name = "TbTextBox4"
        Me.TbTextBox4.Size = New System.Drawing.Size(28, 24)
        Me.TbTextBox4.TabIndex = 10
        '
        'TbTextBox5
        '
        Me.TbTextBox5.Location = New System.Drawing.Point(336, 116)
        Me.TbTextBox5.Name = "TbTextBox5"
        Me.TbTextBox5.Size = New System.Drawing.Size(28, 24)
        Me.TbTextBox5.TabIndex = 11
        '
        'TbTextBox6
        '
        Me.TbTextBox6.Location = New System.Drawing.Point(370, 116)
        Me.TbTextBox6.Name = "TbTextBox6"
        Me.TbTextBox6.Size = New System.Drawing.Size(28, 24)
        Me.TbTextBox6.TabIndex = 12
        '
        'lblAirPlayVIP
        '
        Me.lblAirPlayVIP.Location = New System.Drawing.Point(20, 148)
        Me.lblAirPlayVIP.Name = "lblAirPlayVIP"
        Me.lblAirPlayVIP.Size = New System.Drawing.Size(660, 24)
        Me.lblAirPlayVIP.TabIndex = 13
        Me.lblAirPlayVIP.Text = "AirPlay"
        '
        'pnlBLE
        '
        Me.pnlBLE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBLE.Controls.Add(Me.lnkBLE)
        Me.pnlBLE.Controls.Add(Me.PictureBox1)
        Me.pnlBLE.Location = New System.Drawing.Point(0, 40)
        Me.pnlBLE.Name = "pnlBLE"
        Me.pnlBLE.Size = New System.Drawing.Size(720, 520)
        Me.pnlBLE.TabIndex = 6
        '
        'lnkBLE
        '
        Me.lnkBLE.Location = New System.Drawing.Point(20, 20)
        Me.lnkBLE.Name = "lnkBLE"
        Me.lnkBLE.Size = New System.Drawing.Size(660, 24)
        Me.lnkBLE.TabIndex = 0
        Me.lnkBLE.Text = "Bluetooth"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(20, 48)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 240)
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.TabIndex = 1
        '
        'pnlUSB
        '
        Me.pnlUSB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUSB.AutoScroll = True
        Me.pnlUSB.Controls.Add(Me.lblUSBAndroid)
        Me.pnlUSB.Controls.Add(Me.lblAndroidResolution)
        Me.pnlUSB.Controls.Add(Me.cbxAndroidResolution)
        Me.pnlUSB.Controls.Add(Me.lblAndroidFPS)
        Me.pnlUSB.Controls.Add(Me.pnlAndroidFPS)
        Me.pnlUSB.Controls.Add(Me.TbLabel4)
        Me.pnlUSB.Controls.Add(Me.lblUSBiOS)
        Me.pnlUSB.Controls.Add(Me.lbliOSResolution)
        Me.pnlUSB.Controls.Add(Me.cbxiOSResolution)
        Me.pnlUSB.Controls.Add(Me.lbliOSFPS)
        Me.pnlUSB.Controls.Add(Me.cbxiOSQuality)
        Me.pnlUSB.Controls.Add(Me.TbLabel5)
        Me.pnlUSB.Controls.Add(Me.lblAutConnectUSB)
        Me.pnlUSB.Controls.Add(Me.chkAutoConnectUSB)
        Me.pnlUSB.Location = New System.Drawing.Point(0, 40)
        Me.pnlUSB.Name = "pnlUSB"
        Me.pnlUSB.Size = New System.Drawing.Size(720, 520)
        Me.pnlUSB.TabIndex = 7
        '
        'lblUSBAndroid
        '
        Me.lblUSBAndroid.Location = New System.Drawing.Point(20, 20)
        Me.lblUSBAndroid.Name = "lblUSBAndroid"
        Me.lblUSBAndroid.Size = New System.Drawing.Size(660, 24)
        Me.lblUSBAndroid.TabIndex = 0
        Me.lblUSBAndroid.Text = "Android"
        '
        'lblAndroidResolution
        '
        Me.lblAndroidResolution.Location = New System.Drawing.Point(20, 52)
        Me.lblAndroidResolution.Name = "lblAndroidResolution"
        Me.lblAndroidResolution.Size = New System.Drawing.Size(170, 24)
        Me.lblAndroidResolution.TabIndex = 1
        Me.lblAndroidResolution.Text = "Resolution"
        '
        'cbxAndroidResolution
        '
        Me.cbxAndroidResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxAndroidResolution.FormattingEnabled = True
        Me.cbxAndroidResolution.Location = New System.Drawing.Point(200, 52)
        Me.cbxAndroidResolution.Name = "cbxAndroidResolution"
        Me.cbxAndroidResolution.Size = New System.Drawing.Size(220, 24)
        Me.cbxAndroidResolution.TabIndex = 2
        '
        'lblAndroidFPS
        '
        Me.lblAndroidFPS.Location = New System.Drawing.Point(20, 84)
        Me.lblAndroidFPS.Name = "lblAndroidFPS"
        Me.lblAndroidFPS.Size = New System.Drawing.Size(170, 24)
        Me.lblAndroidFPS.TabIndex = 3
        Me.lblAndroidFPS.Text = "Frame rate"
        '
        'pnlAndroidFPS
        '
        Me.pnlAndroidFPS.Controls.Add(Me.rdb20)
        Me.pnlAndroidFPS.Controls.Add(Me.rdb40)
        Me.pnlAndroidFPS.Controls.Add(Me.rdb60)
        Me.pnlAndroidFPS.Controls.Add(Me.rdb80)
        Me.pnlAndroidFPS.Controls.Add(Me.rdb100)
        Me.pnlAndroidFPS.Controls.Add(Me.rdb120)
        Me.pnlAndroidFPS.Location = New System.Drawing.Point(200, 82)
        Me.pnlAndroidFPS.Name = "pnlAndroidFPS"
        Me.pnlAndroidFPS.Size = New System.Drawing.Size(360, 28)
        Me.pnlAndroidFPS.TabIndex = 4
        '
        'TbLabel4
        '
        Me.TbLabel4.Location = New System.Drawing.Point(20, 116)
        Me.TbLabel4.Name = "TbLabel4"
        Me.TbLabel4.Size = New System.Drawing.Size(660, 24)
        Me.TbLabel4.TabIndex = 5
        '
        'lblUSBiOS
        '
        Me.lblUSBiOS.Location = New System.Drawing.Point(20, 148)
        Me.lblUSBiOS.Name = "lblUSBiOS"
        Me.lblUSBiOS.Size = New System.Drawing.Size(660, 24)
        Me.lblUSBiOS.TabIndex = 6
        Me.lblUSBiOS.Text = "iOS"
        '
        'lbliOSResolution
        '
        Me.lbliOSResolution.Location = New System.Drawing.Point(20, 180)
        Me.lbliOSResolution.Name = "lbliOSResolution"
        Me.lbliOSResolution.Size = New System.Drawing.Size(170, 24)
        Me.lbliOSResolution.TabIndex = 7
        Me.lbliOSResolution.Text = "Resolution"
        '
        'cbxiOSResolution
        '
        Me.cbxiOSResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxiOSResolution.FormattingEnabled = True
        Me.cbxiOSResolution.Location = New System.Drawing.Point(200, 180)
        Me.cbxiOSResolution.Name = "cbxiOSResolution"
        Me.cbxiOSResolution.Size = New System.Drawing.Size(220, 24)
        Me.cbxiOSResolution.TabIndex = 8
        '
        'lbliOSFPS
        '
        Me.lbliOSFPS.Location = New System.Drawing.Point(20, 212)
        Me.lbliOSFPS.Name = "lbliOSFPS"
        Me.lbliOSFPS.Size = New System.Drawing.Size(170, 24)
        Me.lbliOSFPS.TabIndex = 9
        Me.lbliOSFPS.Text = "Frame rate"
        '
        'cbxiOSQuality
        '
        Me.cbxiOSQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxiOSQuality.FormattingEnabled = True
        Me.cbxiOSQuality.Location = New System.Drawing.Point(200, 212)
        Me.cbxiOSQuality.Name = "cbxiOSQuality"
        Me.cbxiOSQuality.Size = New System.Drawing.Size(220, 24)
        Me.cbxiOSQuality.TabIndex = 10
        '
        'TbLabel5
        '
        Me.TbLabel5.Location = New System.Drawing.Point(20, 244)
        Me.TbLabel5.Name = "TbLabel5"
        Me.TbLabel5.Size = New System.Drawing.Size(660, 24)
        Me.TbLabel5.TabIndex = 11
        '
        'lblAutConnectUSB
        '
        Me.lblAutConnectUSB.Location = New System.Drawing.Point(20, 276)
        Me.lblAutConnectUSB.Name = "lblAutConnectUSB"
        Me.lblAutConnectUSB.Size = New System.Drawing.Size(170, 24)
        Me.lblAutConnectUSB.TabIndex = 12
        Me.lblAutConnectUSB.Text = "Connect USB devices"
        '
        'chkAutoConnectUSB
        '
        Me.chkAutoConnectUSB.Location = New System.Drawing.Point(200, 276)
        Me.chkAutoConnectUSB.Name = "chkAutoConnectUSB"
        Me.chkAutoConnectUSB.Size = New System.Drawing.Size(24, 24)
        Me.chkAutoConnectUSB.TabIndex = 13
        '
        'rdb20
        '
        Me.rdb20.Location = New System.Drawing.Point(0, 2)
        Me.rdb20.Name = "rdb20"
        Me.rdb20.Size = New System.Drawing.Size(56, 24)
        Me.rdb20.TabIndex = 0
        Me.rdb20.Text = "20"
        '
        'rdb40
        '
        Me.rdb40.Location = New System.Drawing.Point(60, 2)
        Me.rdb40.Name = "rdb40"
        Me.rdb40.Size = New System.Drawing.Size(56, 24)
        Me.rdb40.TabIndex = 1
        Me.rdb40.Text = "40"
        '
        'rdb60
        '
        Me.rdb60.Location = New System.Drawing.Point(120, 2)
        Me.rdb60.Name = "rdb60"
        Me.rdb60.Size = New System.Drawing.Size(56, 24)
        Me.rdb60.TabIndex = 2
        Me.rdb60.Text = "60"
        '
        'rdb80
        '
        Me.rdb80.Location = New System.Drawing.Point(180, 2)
        Me.rdb80.Name = "rdb80"
        Me.rdb80.Size = New System.Drawing.Size(56, 24)
        Me.rdb80.TabIndex = 3
        Me.rdb80.Text = "80"
        '
        'rdb100
        '
        Me.rdb100.Location = New System.Drawing.Point(240, 2)
        Me.rdb100.Name = "rdb100"
        Me.rdb100.Size = New System.Drawing.Size(56, 24)
        Me.rdb100.TabIndex = 4
        Me.rdb100.Text = "100"
        '
        'rdb120
        '
        Me.rdb120.Location = New System.Drawing.Point(300, 2)
        Me.rdb120.Name = "rdb120"
        Me.rdb120.Size = New System.Drawing.Size(56, 24)
        Me.rdb120.TabIndex = 5
        Me.rdb120.Text = "120"
        '
        'pnlLOG
        '
        Me.pnlLOG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLOG.Controls.Add(Me.SkLabel1)
        Me.pnlLOG.Controls.Add(Me.txtType)
        Me.pnlLOG.Controls.Add(Me.SkLabel2)
        Me.pnlLOG.Controls.Add(Me.txtJiraID)
        Me.pnlLOG.Controls.Add(Me.btnCreateLog)
        Me.pnlLOG.Controls.Add(Me.btnOpenLog)
        Me.pnlLOG.Controls.Add(Me.btnClearLog)
        Me.pnlLOG.Controls.Add(Me.btnUploadJIRA)
        Me.pnlLOG.Location = New System.Drawing.Point(0, 40)
        Me.pnlLOG.Name = "pnlLOG"
        Me.pnlLOG.Size = New System.Drawing.Size(720, 520)
        Me.pnlLOG.TabIndex = 8
        '
        'SkLabel1
        '
        Me.SkLabel1.Location = New System.Drawing.Point(20, 20)
        Me.SkLabel1.Name = "SkLabel1"
        Me.SkLabel1.Size = New System.Drawing.Size(170, 24)
        Me.SkLabel1.TabIndex = 0
        Me.SkLabel1.Text = "Type"
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(200, 20)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(220, 24)
        Me.txtType.TabIndex = 1
        '
        'SkLabel2
        '
        Me.SkLabel2.Location = New System.Drawing.Point(20, 52)
        Me.SkLabel2.Name = "SkLabel2"
        Me.SkLabel2.Size = New System.Drawing.Size(170, 24)
        Me.SkLabel2.TabIndex = 2
        Me.SkLabel2.Text = "Issue ID"
        '
        'txtJiraID
        '
        Me.txtJiraID.Location = New System.Drawing.Point(200, 52)
        Me.txtJiraID.Name = "txtJiraID"
        Me.txtJiraID.Size = New System.Drawing.Size(220, 24)
        Me.txtJiraID.TabIndex = 3
        '
        'btnCreateLog
        '
        Me.btnCreateLog.Location = New System.Drawing.Point(20, 82)
        Me.btnCreateLog.Name = "btnCreateLog"
        Me.btnCreateLog.Size = New System.Drawing.Size(150, 28)
        Me.btnCreateLog.TabIndex = 4
        Me.btnCreateLog.Text = "Create log"
        '
        'btnOpenLog
        '
        Me.btnOpenLog.Location = New System.Drawing.Point(180, 82)
        Me.btnOpenLog.Name = "btnOpenLog"
        Me.btnOpenLog.Size = New System.Drawing.Size(150, 28)
        Me.btnOpenLog.TabIndex = 5
        Me.btnOpenLog.Text = "Open log folder"
        '
        'btnClearLog
        '
        Me.btnClearLog.Location = New System.Drawing.Point(340, 82)
        Me.btnClearLog.Name = "btnClearLog"
        Me.btnClearLog.Size = New System.Drawing.Size(150, 28)
        Me.btnClearLog.TabIndex = 6
        Me.btnClearLog.Text = "Clear logs"
        '
        'btnUploadJIRA
        '
        Me.btnUploadJIRA.Location = New System.Drawing.Point(500, 82)
        Me.btnUploadJIRA.Name = "btnUploadJIRA"
        Me.btnUploadJIRA.Size = New System.Drawing.Size(150, 28)
        Me.btnUploadJIRA.TabIndex = 7
        Me.btnUploadJIRA.Text = "Upload log"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 560)
        Me.Controls.Add(Me.pnlNotifySetting)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.uctTrust)
        Me.Controls.Add(Me.pnlAbout)
        Me.Controls.Add(Me.pnlAirPlay)
        Me.Controls.Add(Me.pnlBLE)
        Me.Controls.Add(Me.pnlUSB)
        Me.Controls.Add(Me.pnlLOG)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlNotifySetting.ResumeLayout(False)
        Me.pnlAbout.ResumeLayout(False)
        Me.pnlControlCenter.ResumeLayout(False)
        Me.pnlNotificationCenter.ResumeLayout(False)
        Me.pnlReleaseCursor.ResumeLayout(False)
        Me.pnlTaskList.ResumeLayout(False)
        Me.pnlHome.ResumeLayout(False)
        Me.pnlBack.ResumeLayout(False)
        Me.pnlAirPlay.ResumeLayout(False)
        Me.pnlBLE.ResumeLayout(False)
        Me.pnlUSB.ResumeLayout(False)
        Me.pnlAndroidFPS.ResumeLayout(False)
        Me.pnlDownArrow.ResumeLayout(False)
        Me.pnlUpArrow.ResumeLayout(False)
        Me.pnlLOG.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents cbAutoRun As quameVik.Components.tbCheckBox
    Friend WithEvents cbxLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As quameVik.Components.tbLabel
    Friend WithEvents lblFilePath As quameVik.Components.tbLabel
    Friend WithEvents txtFilePath As quameVik.Components.tbTextBox
    Friend WithEvents btnFilePath As quameVik.Components.tbButton
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents TbLabel1 As quameVik.Components.tbLabel
    Friend WithEvents btnSettings As quameVik.Components.tbRadioButton
    Friend WithEvents btnTrust As quameVik.Components.tbRadioButton
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnNotifySetting As quameVik.Components.tbRadioButton
    Friend WithEvents pnlNotifySetting As quameVik.Components.tbPanel
    Friend WithEvents Label8 As quameVik.Components.tbLabel
    Friend WithEvents uctTrust As SoldeLia.ucTrust
    Friend WithEvents TbLabel2 As quameVik.Components.tbLabel
    Friend WithEvents btnAbout As quameVik.Components.tbRadioButton
    Friend WithEvents pnlAbout As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblDeviceName As quameVik.Components.tbLabel
    Friend WithEvents lblDeviceNameValue As quameVik.Components.tbLabel
    Private WithEvents lblMouse As System.Windows.Forms.Label
    Private WithEvents lblIOSFirmware As System.Windows.Forms.Label
    Private WithEvents lblMouseMode As System.Windows.Forms.Label
    Private WithEvents lblMouseSensitivity As System.Windows.Forms.Label
    Private WithEvents rdoMouseModeClick As quameVik.Components.tbRadioButton
    Private WithEvents barMouse As quameVik.Components.tbControlBar
    Private WithEvents lblMouseDirection As System.Windows.Forms.Label
    Private WithEvents rdoMouseModeTouch As quameVik.Components.tbRadioButton
    Private WithEvents chkMouseDirection As quameVik.Components.tbCheckBox
    Private WithEvents pnlControlCenter As quameVik.Components.tbPanel
    Private WithEvents txtControlCenter As quameVik.Components.tbTextBox
    Private WithEvents pnlNotificationCenter As quameVik.Components.tbPanel
    Private WithEvents txtNoticeCenter As quameVik.Components.tbTextBox
    Private WithEvents btnControlCenter As quameVik.Components.tbButton
    Private WithEvents btnNoticeCenter As quameVik.Components.tbButton
    Private WithEvents lblHotKey As System.Windows.Forms.Label
    Private WithEvents pnlReleaseCursor As quameVik.Components.tbPanel
    Private WithEvents txtUnlockMouse As quameVik.Components.tbTextBox
    Private WithEvents pnlTaskList As quameVik.Components.tbPanel
    Private WithEvents txtTask As quameVik.Components.tbTextBox
    Private WithEvents pnlHome As quameVik.Components.tbPanel
    Private WithEvents txtHome As quameVik.Components.tbTextBox
    Private WithEvents pnlBack As quameVik.Components.tbPanel
    Private WithEvents txtReturn As quameVik.Components.tbTextBox
    Private WithEvents btnUnlockMouse As quameVik.Components.tbButton
    Private WithEvents btnHome As quameVik.Components.tbButton
    Private WithEvents btnTask As quameVik.Components.tbButton
    Private WithEvents btnReturn As quameVik.Components.tbButton
    Friend WithEvents txtDeviceName As quameVik.Components.tbTextBox
    Friend WithEvents btnEdit As quameVik.Components.tbButtonEx
    Friend WithEvents btnCancelDeviceName As quameVik.Components.tbButtonEx
    Friend WithEvents btnSaveDeviceName As quameVik.Components.tbButtonEx
    Friend WithEvents pnlAirPlay As quameVik.Components.tbPanel
    Private WithEvents lblAirPlayTitle As System.Windows.Forms.Label
    Friend WithEvents TbLabel3 As quameVik.Components.tbLabel
    Private WithEvents TbTextBox6 As quameVik.Components.tbTextBox
    Private WithEvents TbTextBox5 As quameVik.Components.tbTextBox
    Private WithEvents TbTextBox4 As quameVik.Components.tbTextBox
    Private WithEvents TbTextBox3 As quameVik.Components.tbTextBox
    Private WithEvents TbTextBox2 As quameVik.Components.tbTextBox
    Private WithEvents TbTextBox1 As quameVik.Components.tbTextBox
    Friend WithEvents btnAirPlay As quameVik.Components.tbRadioButton
    Private WithEvents lblAirPlayStatus As System.Windows.Forms.Label
    Private WithEvents lblAutoStartAirPlay As System.Windows.Forms.Label
    Friend WithEvents cbAutoRunAirPlay As quameVik.Components.tbCheckBox
    Friend WithEvents cbAirPlayStatus As quameVik.Components.tbCheckBox
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Private WithEvents lblShortcutTip As System.Windows.Forms.Label
    Private WithEvents lblAirPlayVIP As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBLE As quameVik.Components.tbRadioButton
    Friend WithEvents pnlBLE As quameVik.Components.tbPanel
    Private WithEvents lnkBLE As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnUSB As quameVik.Components.tbRadioButton
    Friend WithEvents pnlUSB As quameVik.Components.tbPanel
    Friend WithEvents cbxiOSQuality As System.Windows.Forms.ComboBox
    Friend WithEvents cbxiOSResolution As System.Windows.Forms.ComboBox
    Friend WithEvents cbxAndroidResolution As System.Windows.Forms.ComboBox
    Private WithEvents lblUSBAndroid As System.Windows.Forms.Label
    Private WithEvents lblUSBiOS As System.Windows.Forms.Label
    Private WithEvents lbliOSFPS As System.Windows.Forms.Label
    Private WithEvents lbliOSResolution As System.Windows.Forms.Label
    Private WithEvents lblAndroidFPS As System.Windows.Forms.Label
    Private WithEvents lblAndroidResolution As System.Windows.Forms.Label
    Friend WithEvents TbLabel4 As quameVik.Components.tbLabel
    Private WithEvents rdb20 As quameVik.Components.tbRadioButton
    Private WithEvents rdb40 As quameVik.Components.tbRadioButton
    Friend WithEvents pnlAndroidFPS As quameVik.Components.tbPanel
    Private WithEvents rdb120 As quameVik.Components.tbRadioButton
    Private WithEvents rdb100 As quameVik.Components.tbRadioButton
    Private WithEvents rdb80 As quameVik.Components.tbRadioButton
    Private WithEvents rdb60 As quameVik.Components.tbRadioButton
    Friend WithEvents TbLabel5 As quameVik.Components.tbLabel
    Private WithEvents lblAutConnectUSB As System.Windows.Forms.Label
    Friend WithEvents chkAutoConnectUSB As quameVik.Components.tbCheckBox
    Private WithEvents pnlDownArrow As quameVik.Components.tbPanel
    Private WithEvents txtDownArrow As quameVik.Components.tbTextBox
    Private WithEvents pnlUpArrow As quameVik.Components.tbPanel
    Private WithEvents txtUpArrow As quameVik.Components.tbTextBox
    Private WithEvents btnDownArrow As quameVik.Components.tbButton
    Private WithEvents btnUpArrow As quameVik.Components.tbButton
    Friend WithEvents btnLog As quameVik.Components.tbRadioButton
    Friend WithEvents pnlLOG As quameVik.Components.tbPanel
    Friend WithEvents txtType As quameVik.CoreModule.skTextBox
    Friend WithEvents SkLabel1 As quameVik.CoreModule.skLabel
    Friend WithEvents txtJiraID As quameVik.CoreModule.skTextBox
    Friend WithEvents SkLabel2 As quameVik.CoreModule.skLabel
    Friend WithEvents btnClearLog As quameVik.Components.tbButton
    Friend WithEvents btnCreateLog As quameVik.Components.tbButton
    Friend WithEvents btnUploadJIRA As quameVik.Components.tbButton
    Friend WithEvents btnOpenLog As quameVik.Components.tbButton
End Class
