<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgCenter
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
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

    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnSetting = New quameVik.Components.tbButton()
        Me.menuMain = New quameVik.Components.tbContextMenuStrip()
        Me.niTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tsmSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFloating = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNoDisturb = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelper = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFeedback = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_Setting = New quameVik.Components.tbButton()
        Me.rdbUserCenter = New quameVik.Components.tbRadioButton()
        Me.btnSNS = New quameVik.Components.tbButton()
        Me.btnWeb = New quameVik.Components.tbButton()
        Me.lblTestMode = New System.Windows.Forms.Label()
        Me.btnFeedBackLeft = New quameVik.Components.tbButton()
        Me.btnConnectFailureGuide = New quameVik.Components.tbButton()
        Me.menuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdbUserCenter
        '
        Me.rdbUserCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbUserCenter.AutoCheck = False
        Me.rdbUserCenter.Location = New System.Drawing.Point(8, 6)
        Me.rdbUserCenter.Name = "rdbUserCenter"
        Me.rdbUserCenter.Size = New System.Drawing.Size(200, 28)
        Me.rdbUserCenter.TabIndex = 0
        Me.rdbUserCenter.Text = "rdbUserCenter"
        '
        'btnWeb, btnSNS, btnFeedBackLeft, btnConnectFailureGuide, btn_Setting: the left tool buttons
        '
        Me.btnWeb.Location = New System.Drawing.Point(8, 44)
        Me.btnWeb.Name = "btnWeb"
        Me.btnWeb.Size = New System.Drawing.Size(96, 26)
        Me.btnWeb.TabIndex = 1
        Me.btnWeb.Text = "Web"
        Me.btnSNS.Location = New System.Drawing.Point(110, 44)
        Me.btnSNS.Name = "btnSNS"
        Me.btnSNS.Size = New System.Drawing.Size(96, 26)
        Me.btnSNS.TabIndex = 2
        Me.btnSNS.Text = "Share"
        Me.btnFeedBackLeft.Location = New System.Drawing.Point(212, 44)
        Me.btnFeedBackLeft.Name = "btnFeedBackLeft"
        Me.btnFeedBackLeft.Size = New System.Drawing.Size(96, 26)
        Me.btnFeedBackLeft.TabIndex = 3
        Me.btnFeedBackLeft.Text = "Feedback"
        Me.btn_Setting.Location = New System.Drawing.Point(314, 44)
        Me.btn_Setting.Name = "btn_Setting"
        Me.btn_Setting.Size = New System.Drawing.Size(96, 26)
        Me.btn_Setting.TabIndex = 4
        Me.btn_Setting.Text = "Settings"
        Me.btnConnectFailureGuide.Location = New System.Drawing.Point(416, 44)
        Me.btnConnectFailureGuide.Name = "btnConnectFailureGuide"
        Me.btnConnectFailureGuide.Size = New System.Drawing.Size(150, 26)
        Me.btnConnectFailureGuide.TabIndex = 5
        Me.btnConnectFailureGuide.Text = "Connection failed?"
        Me.btnConnectFailureGuide.Visible = False
        '
        'lblTestMode
        '
        Me.lblTestMode.AutoSize = True
        Me.lblTestMode.ForeColor = System.Drawing.Color.Red
        Me.lblTestMode.Location = New System.Drawing.Point(220, 12)
        Me.lblTestMode.Name = "lblTestMode"
        Me.lblTestMode.Text = "Test mode"
        Me.lblTestMode.Visible = False
        '
        'btnSetting (opens menuMain), btnmini, btnclose: the right end of the title bar
        '
        Me.btnSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetting.Location = New System.Drawing.Point(538, 6)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(30, 26)
        Me.btnSetting.TabIndex = 6
        Me.btnSetting.TabStop = False
        Me.btnSetting.Text = "..."
        Me.btnmini.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnmini.Location = New System.Drawing.Point(572, 6)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(30, 26)
        Me.btnmini.TabIndex = 7
        Me.btnmini.TabStop = False
        Me.btnmini.Text = "_"
        Me.btnclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnclose.Location = New System.Drawing.Point(606, 6)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(30, 26)
        Me.btnclose.TabIndex = 8
        Me.btnclose.TabStop = False
        Me.btnclose.Text = "X"
        '
        'menuMain
        '
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSetting, Me.tsmFloating, Me.tsmNoDisturb, Me.tsmUpdate, Me.tsmHelper, Me.tsmAbout, Me.tsmFeedback, Me.tsmLogout, Me.tsmExit})
        Me.menuMain.Name = "menuMain"
        Me.menuMain.BGColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.tsmSetting.Name = "tsmSetting"
        Me.tsmSetting.Text = "Settings"
        Me.tsmFloating.CheckOnClick = True
        Me.tsmFloating.Name = "tsmFloating"
        Me.tsmFloating.Text = "Floating button"
        Me.tsmNoDisturb.Name = "tsmNoDisturb"
        Me.tsmNoDisturb.Text = "Do not disturb"
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Text = "Check for updates"
        Me.tsmHelper.Name = "tsmHelper"
        Me.tsmHelper.Text = "Help"
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Text = "About"
        Me.tsmFeedback.Name = "tsmFeedback"
        Me.tsmFeedback.Text = "Feedback"
        Me.tsmLogout.Name = "tsmLogout"
        Me.tsmLogout.Text = "Sign out"
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.Text = "Exit"
        '
        'niTray: the icon in the notification area, with the main menu
        '
        Me.niTray.ContextMenuStrip = Me.menuMain
        Me.niTray.Text = "SoldeLia"
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.pnlContainer.Location = New System.Drawing.Point(0, 80)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(640, 520)
        Me.pnlContainer.TabIndex = 9
        '
        'frmMsgCenter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 600)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.lblTestMode)
        Me.Controls.Add(Me.btnConnectFailureGuide)
        Me.Controls.Add(Me.btn_Setting)
        Me.Controls.Add(Me.btnFeedBackLeft)
        Me.Controls.Add(Me.btnSNS)
        Me.Controls.Add(Me.btnWeb)
        Me.Controls.Add(Me.rdbUserCenter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMsgCenter"
        Me.Text = "frmMsgCenter"
        Me.menuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnSetting As quameVik.Components.tbButton
    Friend WithEvents menuMain As quameVik.Components.tbContextMenuStrip
    Friend WithEvents btn_Setting As quameVik.Components.tbButton
    Friend WithEvents rdbUserCenter As quameVik.Components.tbRadioButton
    Friend WithEvents btnSNS As quameVik.Components.tbButton
    Friend WithEvents btnWeb As quameVik.Components.tbButton
    Friend WithEvents lblTestMode As System.Windows.Forms.Label
    Friend WithEvents btnFeedBackLeft As quameVik.Components.tbButton
    Friend WithEvents btnConnectFailureGuide As quameVik.Components.tbButton
    Friend WithEvents tsmFloating As ToolStripMenuItem
    Friend WithEvents tsmNoDisturb As ToolStripMenuItem
    Friend WithEvents tsmSetting As ToolStripMenuItem
    Friend WithEvents tsmUpdate As ToolStripMenuItem
    Friend WithEvents tsmHelper As ToolStripMenuItem
    Friend WithEvents tsmAbout As ToolStripMenuItem
    Friend WithEvents tsmFeedback As ToolStripMenuItem
    Friend WithEvents tsmLogout As ToolStripMenuItem
    Friend WithEvents tsmExit As ToolStripMenuItem
    Friend WithEvents niTray As NotifyIcon
End Class
