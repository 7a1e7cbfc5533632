Partial Class frmSOS
    Inherits SoldeLia.frmPngBase

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.Container = Nothing

    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents btnShowDeviceInfo As quameVik.Components.tbButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picUserIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lnkOpration As System.Windows.Forms.LinkLabel
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTool As quameVik.Components.tbPanel
    Friend WithEvents picSplit1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmsListening As quameVik.Components.tbContextMenuStrip
    Friend WithEvents picMicrophoneLoading As System.Windows.Forms.PictureBox
    Friend WithEvents picSpeakerLoading As System.Windows.Forms.PictureBox
    Friend WithEvents picVIP As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents picSplit2 As System.Windows.Forms.PictureBox
    Friend WithEvents picSplit3 As System.Windows.Forms.PictureBox
    Friend WithEvents timerExp As System.Windows.Forms.Timer
    Friend WithEvents cmuShortCut As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmsiCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiIME As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As quameVik.CoreModule.skButton
    Friend WithEvents btnCoordinate As quameVik.CoreModule.skButton
    Friend WithEvents btnShortCut As quameVik.Components.tbButton
    Friend WithEvents btnUp As quameVik.Components.tbButton
    Friend WithEvents btnDown As quameVik.Components.tbButton
    Friend WithEvents btnNotification As quameVik.Components.tbButton
    Friend WithEvents btnControlCenter As quameVik.Components.tbButton
    Friend WithEvents btnTask As quameVik.Components.tbButton
    Friend WithEvents btnHome As quameVik.Components.tbButton
    Friend WithEvents btnBack As quameVik.Components.tbButton
    Friend WithEvents btnCloseScreen As quameVik.Components.tbButton
    Friend WithEvents btnRotate As quameVik.Components.tbButton
    Friend WithEvents btnMicrophone As quameVik.Components.tbButton
    Friend WithEvents btnListening As quameVik.Components.tbButton
    Friend WithEvents btnControl As quameVik.Components.tbButton
    Friend WithEvents btnVip As quameVik.Components.tbButton
    Friend WithEvents btnSettings As quameVik.Components.tbButton
    Friend WithEvents btnAddForm As quameVik.Components.tbButton
    Friend WithEvents btnQRCode As quameVik.Components.tbButton
    Friend WithEvents btnMini As quameVik.Components.tbButton
    Friend WithEvents btnMax As quameVik.Components.tbButton
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents btnTopMost As quameVik.Components.tbButton
    Friend WithEvents picConnectType As quameVik.Components.tbButton
    Friend WithEvents lblDeviceName As quameVik.Components.tbLabel
    Friend WithEvents picSplit4 As System.Windows.Forms.PictureBox
End Class
