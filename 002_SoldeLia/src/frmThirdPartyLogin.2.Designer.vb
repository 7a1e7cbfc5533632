<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThirdPartyLogin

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.pnlWeb = New quameVik.Components.tbPanel()
        Me.wbLogin = New selbeLia.WinForms.BrowserTabUserControl()
        Me.lblInfo = New System.Windows.Forms.LinkLabel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWeb.SuspendLayout()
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
        'pnlWeb
        '
        Me.pnlWeb.Controls.Add(Me.wbLogin)
        Me.pnlWeb.Name = "pnlWeb"
        '
        'wbLogin
        '
        Me.wbLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbLogin.Name = "wbLogin"
        '
        'lblInfo
        '
        Me.lblInfo.Name = "lblInfo"
        '
        'picIcon
        '
        Me.picIcon.Name = "picIcon"
        '
        'frmThirdPartyLogin
        '
        Me.Controls.Add(Me.pnlWeb)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.btnMini)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmThirdPartyLogin"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWeb.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
