Imports quameVik.Components

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThirdPartyLogin
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.wbLogin = New selbeLia.WinForms.BrowserTabUserControl()
        Me.lblInfo = New System.Windows.Forms.LinkLabel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.pnlWeb = New quameVik.Components.tbPanel()
        Me.pnlWeb.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnMini
        '
        Me.btnMini.Location = New System.Drawing.Point(358, 8)
        Me.btnMini.Name = "btnMini"
        Me.btnMini.Size = New System.Drawing.Size(24, 24)
        Me.btnMini.Text = "_"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(388, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(24, 24)
        Me.btnClose.Text = "X"
        '
        'wbLogin
        '
        Me.wbLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbLogin.Name = "wbLogin"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(10, 490)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(400, 20)
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(10, 8)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(24, 24)
        Me.picIcon.TabStop = False
        '
        'pnlWeb
        '
        Me.pnlWeb.Controls.Add(Me.wbLogin)
        Me.pnlWeb.Location = New System.Drawing.Point(10, 40)
        Me.pnlWeb.Name = "pnlWeb"
        Me.pnlWeb.Size = New System.Drawing.Size(400, 440)
        '
        'frmThirdPartyLogin
        '
        Me.Controls.Add(Me.pnlWeb)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMini)
        Me.Name = "frmThirdPartyLogin"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWeb.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents btnMini As quameVik.Components.tbButton
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents wbLogin As selbeLia.WinForms.BrowserTabUserControl
    Friend WithEvents lblInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents pnlWeb As quameVik.Components.tbPanel

End Class
