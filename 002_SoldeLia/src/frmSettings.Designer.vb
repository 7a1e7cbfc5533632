<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
    End Sub
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents cbAutoRun As quameVik.Components.tbCheckBox
    Friend WithEvents cbxLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblLanguage As quameVik.Components.tbLabel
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
