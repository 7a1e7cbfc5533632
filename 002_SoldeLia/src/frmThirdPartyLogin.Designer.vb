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
        Me.btnMini.Name = "btnMini"
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        '
        'wbLogin
        '
        Me.wbLogin.Name = "wbLogin"
        '
        'lblInfo
        '
        Me.lblInfo.Name = "lblInfo"
        '
        'picIcon
        '
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabStop = False
        '
        'pnlWeb
        '
        Me.pnlWeb.Controls.Add(Me.wbLogin)
        Me.pnlWeb.Name = "pnlWeb"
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
