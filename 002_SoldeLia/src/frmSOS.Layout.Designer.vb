<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSOS
    Inherits frmPngBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.btnMax = New quameVik.Components.tbButton()
        Me.btnShowDeviceInfo = New quameVik.Components.tbButton()
        Me.tltShowDeviceInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.picConnectType = New quameVik.Components.tbButton()
        Me.picUserIcon = New System.Windows.Forms.PictureBox()
        Me.lblDeviceName = New quameVik.Components.tbLabel()
        Me.btnSettings = New quameVik.Components.tbButton()
        Me.lnkOpration = New System.Windows.Forms.LinkLabel()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTool = New quameVik.Components.tbPanel()
        Me.btnAddForm = New quameVik.Components.tbButton()
        Me.btnControl = New quameVik.Components.tbButton()
        Me.btnRotate = New quameVik.Components.tbButton()
        Me.btnListening = New quameVik.Components.tbButton()
        Me.btnMicrophone = New quameVik.Components.tbButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmsListening = New quameVik.Components.tbContextMenuStrip()
        Me.btnQRCode = New quameVik.Components.tbButton()
        Me.picMicrophoneLoading = New System.Windows.Forms.PictureBox()
        Me.picSpeakerLoading = New System.Windows.Forms.PictureBox()
        Me.tlpTools = New System.Windows.Forms.TableLayoutPanel()
        Me.TbPanel1 = New quameVik.Components.tbPanel()
        Me.TbPanel2 = New quameVik.Components.tbPanel()
        Me.TbPanel3 = New quameVik.Components.tbPanel()
        Me.TbPanel4 = New quameVik.Components.tbPanel()
        Me.TbPanel5 = New quameVik.Components.tbPanel()
        Me.TbPanel6 = New quameVik.Components.tbPanel()
        Me.TbPanel7 = New quameVik.Components.tbPanel()
        Me.TbPanel8 = New quameVik.Components.tbPanel()
        Me.TbPanel9 = New quameVik.Components.tbPanel()
        Me.btnVip = New quameVik.Components.tbButton()
        Me.picVIP = New System.Windows.Forms.PictureBox()
        Me.ttToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpControl = New System.Windows.Forms.TableLayoutPanel()
        Me.TbPanel10 = New quameVik.Components.tbPanel()
        Me.btnControlCenter = New quameVik.Components.tbButton()
        Me.TbPanel11 = New quameVik.Components.tbPanel()
        Me.btnNotification = New quameVik.Components.tbButton()
        Me.TbPanel12 = New quameVik.Components.tbPanel()
        Me.btnTask = New quameVik.Components.tbButton()
        Me.TbPanel13 = New quameVik.Components.tbPanel()
        Me.btnHome = New quameVik.Components.tbButton()
        Me.TbPanel15 = New quameVik.Components.tbPanel()
        Me.btnBack = New quameVik.Components.tbButton()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.btnTopMost = New quameVik.Components.tbButton()
        Me.btnControlHelp = New quameVik.Components.tbButton()
        Me.picHelp = New System.Windows.Forms.PictureBox()
        Me.tmrControlTip = New System.Windows.Forms.Timer(Me.components)
        Me.btnUp = New quameVik.Components.tbButton()
        Me.btnDown = New quameVik.Components.tbButton()
        Me.btnShortCut = New quameVik.Components.tbButton()
        Me.cmuShortCut = New quameVik.Components.tbContextMenuStrip()
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmsiCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIME = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblAirDroidCast = New quameVik.Components.tbLabel()
        Me.TbPanel14 = New quameVik.Components.tbPanel()
        Me.btnCloseScreen = New quameVik.Components.tbButton()
        Me.SuspendLayout()
        '
        'cmuShortCut
        '
        Me.cmuShortCut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopy, Me.tmsiCut, Me.tsmiPaste, Me.tsmiUndo, Me.tsmiIME})
        Me.cmuShortCut.Name = "cmuShortCut"
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        '
        'tmsiCut
        '
        Me.tmsiCut.Name = "tmsiCut"
        '
        'tsmiPaste
        '
        Me.tsmiPaste.Name = "tsmiPaste"
        '
        'tsmiUndo
        '
        Me.tsmiUndo.Name = "tsmiUndo"
        '
        'tsmiIME
        '
        Me.tsmiIME.Name = "tsmiIME"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.btnSettings)
        Me.pnlTop.Controls.Add(Me.btnMini)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(430, 36)
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSettings
        '
        Me.btnSettings.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(36, 36)
        Me.btnSettings.Text = "..."
        '
        'btnMini
        '
        Me.btnMini.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMini.Name = "btnMini"
        Me.btnMini.Size = New System.Drawing.Size(36, 36)
        Me.btnMini.Text = "_"
        '
        'btnclose
        '
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(36, 36)
        Me.btnclose.Text = "X"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lnkOpration)
        Me.pnlMain.Controls.Add(Me.lblDeviceName)
        Me.pnlMain.Controls.Add(Me.lblAirDroidCast)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Name = "pnlMain"
        '
        'lblAirDroidCast
        '
        Me.lblAirDroidCast.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAirDroidCast.Font = New System.Drawing.Font("Arial", 28.0!, System.Drawing.FontStyle.Bold)
        Me.lblAirDroidCast.Name = "lblAirDroidCast"
        Me.lblAirDroidCast.Size = New System.Drawing.Size(430, 120)
        Me.lblAirDroidCast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(430, 60)
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkOpration
        '
        Me.lnkOpration.Dock = System.Windows.Forms.DockStyle.Top
        Me.lnkOpration.Name = "lnkOpration"
        Me.lnkOpration.Size = New System.Drawing.Size(430, 30)
        Me.lnkOpration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSOS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(430, 660)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmSOS"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tltShowDeviceInfo As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tlpTools As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TbPanel1 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel2 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel3 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel4 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel5 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel6 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel7 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel8 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel9 As quameVik.Components.tbPanel
    Friend WithEvents ttToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tlpControl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TbPanel10 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel11 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel12 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel13 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel15 As quameVik.Components.tbPanel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents btnControlHelp As quameVik.Components.tbButton
    Friend WithEvents picHelp As System.Windows.Forms.PictureBox
    Friend WithEvents tmrControlTip As System.Windows.Forms.Timer
    Friend WithEvents lblAirDroidCast As quameVik.Components.tbLabel
    Friend WithEvents TbPanel14 As quameVik.Components.tbPanel
End Class
