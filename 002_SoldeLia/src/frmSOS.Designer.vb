<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSOS
    Inherits SoldeLia.frmPngBase

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.Container = Nothing

    '窗体重写 Dispose，以清理组件列表。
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

    'Windows Form 设计器所必需的
    '注意: 以下过程是 Windows Form 设计器所必需的
    '可以使用 Windows Form 设计器修改它。  不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSOS))
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.btnShowDeviceInfo = New quameVik.Components.tbButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picUserIcon = New System.Windows.Forms.PictureBox()
        Me.lnkOpration = New System.Windows.Forms.LinkLabel()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTool = New quameVik.Components.tbPanel()
        Me.picSplit1 = New System.Windows.Forms.PictureBox()
        Me.cmsListening = New quameVik.Components.tbContextMenuStrip()
        Me.picMicrophoneLoading = New System.Windows.Forms.PictureBox()
        Me.picSpeakerLoading = New System.Windows.Forms.PictureBox()
        Me.picVIP = New System.Windows.Forms.PictureBox()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picSplit2 = New System.Windows.Forms.PictureBox()
        Me.picSplit3 = New System.Windows.Forms.PictureBox()
        Me.timerExp = New System.Windows.Forms.Timer(Me.components)
        Me.cmuShortCut = New quameVik.Components.tbContextMenuStrip()
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsiCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIME = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New quameVik.CoreModule.skButton()
        Me.btnCoordinate = New quameVik.CoreModule.skButton()
        Me.btnShortCut = New quameVik.CoreModule.skButton()
        Me.btnUp = New quameVik.CoreModule.skButton()
        Me.btnDown = New quameVik.CoreModule.skButton()
        Me.btnNotification = New quameVik.CoreModule.skButton()
        Me.btnControlCenter = New quameVik.CoreModule.skButton()
        Me.btnTask = New quameVik.CoreModule.skButton()
        Me.btnHome = New quameVik.CoreModule.skButton()
        Me.btnBack = New quameVik.CoreModule.skButton()
        Me.btnCloseScreen = New quameVik.CoreModule.skButton()
        Me.btnRotate = New quameVik.CoreModule.skButton()
        Me.btnMicrophone = New quameVik.CoreModule.skButton()
        Me.btnListening = New quameVik.CoreModule.skButton()
        Me.btnControl = New quameVik.CoreModule.skButton()
        Me.btnVip = New quameVik.CoreModule.skButton()
        Me.btnSettings = New quameVik.CoreModule.skButton()
        Me.btnAddForm = New quameVik.CoreModule.skButton()
        Me.btnQRCode = New quameVik.CoreModule.skButton()
        Me.btnMini = New quameVik.CoreModule.skButton()
        Me.btnMax = New quameVik.CoreModule.skButton()
        Me.btnclose = New quameVik.CoreModule.skButton()
        Me.btnTopMost = New quameVik.CoreModule.skButton()
        Me.picConnectType = New quameVik.CoreModule.skPictureBox()
        Me.lblDeviceName = New quameVik.CoreModule.skButton()
        Me.picSplit4 = New System.Windows.Forms.PictureBox()
        Me.pnlMain.SuspendLayout()
        CType(Me.picUserIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMain.SuspendLayout()
        CType(Me.picSplit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMicrophoneLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpeakerLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSplit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSplit3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmuShortCut.SuspendLayout()
        CType(Me.picSplit4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.btnShowDeviceInfo)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        '
        'btnShowDeviceInfo
        '
        resources.ApplyResources(Me.btnShowDeviceInfo, "btnShowDeviceInfo")
        Me.btnShowDeviceInfo.Name = "btnShowDeviceInfo"
        Me.ToolTip1.SetToolTip(Me.btnShowDeviceInfo, resources.GetString("btnShowDeviceInfo.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        resources.ApplyResources(Me.ToolTip1, "ToolTip1")
        '
        'picUserIcon
        '
        Me.picUserIcon.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.picUserIcon, "picUserIcon")
        Me.picUserIcon.Name = "picUserIcon"
        Me.picUserIcon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picUserIcon, resources.GetString("picUserIcon.ToolTip"))
        '
        'lnkOpration
        '
        resources.ApplyResources(Me.lnkOpration, "lnkOpration")
        Me.lnkOpration.Name = "lnkOpration"
        Me.lnkOpration.TabStop = True
        '
        'tlpMain
        '
        resources.ApplyResources(Me.tlpMain, "tlpMain")
        Me.tlpMain.Controls.Add(Me.pnlTool, 0, 1)
        Me.tlpMain.Controls.Add(Me.pnlMain, 0, 0)
        Me.tlpMain.Name = "tlpMain"
        '
        'pnlTool
        '
        resources.ApplyResources(Me.pnlTool, "pnlTool")
        Me.pnlTool.Name = "pnlTool"
        '
        'picSplit1
        '
        Me.picSplit1.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer))
        resources.ApplyResources(Me.picSplit1, "picSplit1")
        Me.picSplit1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picSplit1.Name = "picSplit1"
        Me.picSplit1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSplit1, resources.GetString("picSplit1.ToolTip"))
        '
        'cmsListening
        '
        Me.cmsListening.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.cmsListening.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        resources.ApplyResources(Me.cmsListening, "cmsListening")
        Me.cmsListening.Name = "cmsListening"
        '
        'picMicrophoneLoading
        '
        resources.ApplyResources(Me.picMicrophoneLoading, "picMicrophoneLoading")
        Me.picMicrophoneLoading.Name = "picMicrophoneLoading"
        Me.picMicrophoneLoading.TabStop = False
        '
        'picSpeakerLoading
        '
        resources.ApplyResources(Me.picSpeakerLoading, "picSpeakerLoading")
        Me.picSpeakerLoading.Name = "picSpeakerLoading"
        Me.picSpeakerLoading.TabStop = False
        '
        'picVIP
        '
        resources.ApplyResources(Me.picVIP, "picVIP")
        Me.picVIP.Name = "picVIP"
        Me.picVIP.TabStop = False
        '
        'picSplit2
        '
        Me.picSplit2.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer))
        resources.ApplyResources(Me.picSplit2, "picSplit2")
        Me.picSplit2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picSplit2.Name = "picSplit2"
        Me.picSplit2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSplit2, resources.GetString("picSplit2.ToolTip"))
        '
        'picSplit3
        '
        Me.picSplit3.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer))
        resources.ApplyResources(Me.picSplit3, "picSplit3")
        Me.picSplit3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picSplit3.Name = "picSplit3"
        Me.picSplit3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSplit3, resources.GetString("picSplit3.ToolTip"))
        '
        'cmuShortCut
        '
        Me.cmuShortCut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopy, Me.tmsiCut, Me.tsmiPaste, Me.tsmiUndo, Me.tsmiIME})
        Me.cmuShortCut.Name = "cmuShortCut"
        resources.ApplyResources(Me.cmuShortCut, "cmuShortCut")
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        resources.ApplyResources(Me.tsmiSelectAll, "tsmiSelectAll")
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        resources.ApplyResources(Me.tsmiCopy, "tsmiCopy")
        '
        'tmsiCut
        '
        Me.tmsiCut.Name = "tmsiCut"
        resources.ApplyResources(Me.tmsiCut, "tmsiCut")
        '
        'tsmiPaste
        '
        Me.tsmiPaste.Name = "tsmiPaste"
        resources.ApplyResources(Me.tsmiPaste, "tsmiPaste")
        '
        'tsmiUndo
        '
        Me.tsmiUndo.Name = "tsmiUndo"
        resources.ApplyResources(Me.tsmiUndo, "tsmiUndo")
        '
        'tsmiIME
        '
        Me.tsmiIME.Name = "tsmiIME"
        resources.ApplyResources(Me.tsmiIME, "tsmiIME")
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'btnCoordinate
        '
        resources.ApplyResources(Me.btnCoordinate, "btnCoordinate")
        Me.btnCoordinate.Name = "btnCoordinate"
        '
        'btnShortCut
        '
        resources.ApplyResources(Me.btnShortCut, "btnShortCut")
        Me.btnShortCut.Name = "btnShortCut"
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        '
        'btnNotification
        '
        resources.ApplyResources(Me.btnNotification, "btnNotification")
        Me.btnNotification.Name = "btnNotification"
        '
        'btnControlCenter
        '
        resources.ApplyResources(Me.btnControlCenter, "btnControlCenter")
        Me.btnControlCenter.Name = "btnControlCenter"
        '
        'btnTask
        '
        resources.ApplyResources(Me.btnTask, "btnTask")
        Me.btnTask.Name = "btnTask"
        '
        'btnHome
        '
        resources.ApplyResources(Me.btnHome, "btnHome")
        Me.btnHome.Name = "btnHome"
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.Name = "btnBack"
        '
        'btnCloseScreen
        '
        resources.ApplyResources(Me.btnCloseScreen, "btnCloseScreen")
        Me.btnCloseScreen.Enable = True
        Me.btnCloseScreen.Name = "btnCloseScreen"
        '
        'btnRotate
        '
        resources.ApplyResources(Me.btnRotate, "btnRotate")
        Me.btnRotate.Name = "btnRotate"
        '
        'btnMicrophone
        '
        resources.ApplyResources(Me.btnMicrophone, "btnMicrophone")
        Me.btnMicrophone.Name = "btnMicrophone"
        '
        'btnListening
        '
        resources.ApplyResources(Me.btnListening, "btnListening")
        Me.btnListening.Name = "btnListening"
        '
        'btnControl
        '
        resources.ApplyResources(Me.btnControl, "btnControl")
        Me.btnControl.Name = "btnControl"
        '
        'btnVip
        '
        resources.ApplyResources(Me.btnVip, "btnVip")
        Me.btnVip.Name = "btnVip"
        '
        'btnSettings
        '
        resources.ApplyResources(Me.btnSettings, "btnSettings")
        Me.btnSettings.Name = "btnSettings"
        '
        'btnAddForm
        '
        resources.ApplyResources(Me.btnAddForm, "btnAddForm")
        Me.btnAddForm.Name = "btnAddForm"
        '
        'btnQRCode
        '
        resources.ApplyResources(Me.btnQRCode, "btnQRCode")
        Me.btnQRCode.Name = "btnQRCode"
        '
        'btnMini
        '
        resources.ApplyResources(Me.btnMini, "btnMini")
        Me.btnMini.Name = "btnMini"
        '
        'btnMax
        '
        resources.ApplyResources(Me.btnMax, "btnMax")
        Me.btnMax.Name = "btnMax"
        '
        'btnclose
        '
        resources.ApplyResources(Me.btnclose, "btnclose")
        Me.btnclose.Enable = True
        Me.btnclose.Name = "btnclose"
        '
        'btnTopMost
        '
        resources.ApplyResources(Me.btnTopMost, "btnTopMost")
        Me.btnTopMost.Name = "btnTopMost"
        '
        'picConnectType
        '
        resources.ApplyResources(Me.picConnectType, "picConnectType")
        Me.picConnectType.Name = "picConnectType"
        Me.picConnectType.TransParentWhenMouseOver = False
        '
        'lblDeviceName
        '
        resources.ApplyResources(Me.lblDeviceName, "lblDeviceName")
        Me.lblDeviceName.Name = "lblDeviceName"
        '
        'picSplit4
        '
        Me.picSplit4.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(74, Byte), Integer))
        resources.ApplyResources(Me.picSplit4, "picSplit4")
        Me.picSplit4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picSplit4.Name = "picSplit4"
        Me.picSplit4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSplit4, resources.GetString("picSplit4.ToolTip"))
        '
        'frmSOS
        '
        resources.ApplyResources(Me, "MyBase")
        Me.ShowHead = True
        Me.Name = "frmSOS"
        Me.pnlMain.ResumeLayout(False)
        CType(Me.picUserIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMain.ResumeLayout(False)
        CType(Me.picSplit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMicrophoneLoading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpeakerLoading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSplit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSplit3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmuShortCut.ResumeLayout(False)
        CType(Me.picSplit4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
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
    Friend WithEvents btnShortCut As quameVik.CoreModule.skButton
    Friend WithEvents btnUp As quameVik.CoreModule.skButton
    Friend WithEvents btnDown As quameVik.CoreModule.skButton
    Friend WithEvents btnNotification As quameVik.CoreModule.skButton
    Friend WithEvents btnControlCenter As quameVik.CoreModule.skButton
    Friend WithEvents btnTask As quameVik.CoreModule.skButton
    Friend WithEvents btnHome As quameVik.CoreModule.skButton
    Friend WithEvents btnBack As quameVik.CoreModule.skButton
    Friend WithEvents btnCloseScreen As quameVik.CoreModule.skButton
    Friend WithEvents btnRotate As quameVik.CoreModule.skButton
    Friend WithEvents btnMicrophone As quameVik.CoreModule.skButton
    Friend WithEvents btnListening As quameVik.CoreModule.skButton
    Friend WithEvents btnControl As quameVik.CoreModule.skButton
    Friend WithEvents btnVip As quameVik.CoreModule.skButton
    Friend WithEvents btnSettings As quameVik.CoreModule.skButton
    Friend WithEvents btnAddForm As quameVik.CoreModule.skButton
    Friend WithEvents btnQRCode As quameVik.CoreModule.skButton
    Friend WithEvents btnMini As quameVik.CoreModule.skButton
    Friend WithEvents btnMax As quameVik.CoreModule.skButton
    Friend WithEvents btnclose As quameVik.CoreModule.skButton
    Friend WithEvents btnTopMost As quameVik.CoreModule.skButton
    Friend WithEvents picConnectType As quameVik.CoreModule.skPictureBox
    Friend WithEvents lblDeviceName As quameVik.CoreModule.skButton
    Friend WithEvents picSplit4 As System.Windows.Forms.PictureBox
End Class
