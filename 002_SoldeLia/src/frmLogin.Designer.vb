<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits frmPngBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblErrInfo = New System.Windows.Forms.Label()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.btnmini = New System.Windows.Forms.Button()
        Me.btnclose = New System.Windows.Forms.Button()
        Me.lnkRegister = New System.Windows.Forms.LinkLabel()
        Me.lnkThirdParty = New System.Windows.Forms.LinkLabel()
        Me.pnl3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl3
        '
        Me.pnl3.BackColor = System.Drawing.Color.Transparent
        Me.pnl3.Controls.Add(Me.lblTitle)
        Me.pnl3.Controls.Add(Me.lblUserName)
        Me.pnl3.Controls.Add(Me.txtUserName)
        Me.pnl3.Controls.Add(Me.lblPassword)
        Me.pnl3.Controls.Add(Me.txtPassword)
        Me.pnl3.Controls.Add(Me.lblErrInfo)
        Me.pnl3.Controls.Add(Me.btnLogin)
        Me.pnl3.Controls.Add(Me.lnkRegister)
        Me.pnl3.Controls.Add(Me.lnkThirdParty)
        Me.pnl3.Location = New System.Drawing.Point(0, 40)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(360, 330)
        Me.pnl3.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(40, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(280, 36)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(40, 66)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(280, 18)
        Me.lblUserName.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtUserName.Location = New System.Drawing.Point(40, 88)
        Me.txtUserName.MaxLength = 128
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(280, 24)
        Me.txtUserName.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(40, 128)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(280, 18)
        Me.lblPassword.TabIndex = 3
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtPassword.Location = New System.Drawing.Point(40, 150)
        Me.txtPassword.MaxLength = 128
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(280, 24)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblErrInfo
        '
        Me.lblErrInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblErrInfo.Location = New System.Drawing.Point(40, 184)
        Me.lblErrInfo.Name = "lblErrInfo"
        Me.lblErrInfo.Size = New System.Drawing.Size(280, 36)
        Me.lblErrInfo.TabIndex = 5
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnLogin.ForeColor = System.Drawing.Color.White
        Me.btnLogin.Location = New System.Drawing.Point(40, 230)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(280, 40)
        Me.btnLogin.TabIndex = 6
        Me.btnLogin.UseVisualStyleBackColor = False
        '
        'lnkRegister
        '
        Me.lnkRegister.Location = New System.Drawing.Point(40, 284)
        Me.lnkRegister.Name = "lnkRegister"
        Me.lnkRegister.Size = New System.Drawing.Size(130, 20)
        Me.lnkRegister.TabIndex = 9
        '
        'lnkThirdParty
        '
        Me.lnkThirdParty.Location = New System.Drawing.Point(190, 284)
        Me.lnkThirdParty.Name = "lnkThirdParty"
        Me.lnkThirdParty.Size = New System.Drawing.Size(130, 20)
        Me.lnkThirdParty.TabIndex = 10
        '
        'btnmini
        '
        Me.btnmini.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnmini.Location = New System.Drawing.Point(296, 6)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(26, 26)
        Me.btnmini.TabIndex = 7
        Me.btnmini.TabStop = False
        Me.btnmini.Text = "_"
        '
        'btnclose
        '
        Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose.Location = New System.Drawing.Point(326, 6)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(26, 26)
        Me.btnclose.TabIndex = 8
        Me.btnclose.TabStop = False
        Me.btnclose.Text = "X"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(360, 380)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.pnl3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLogin"
        Me.pnl3.ResumeLayout(False)
        Me.pnl3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblErrInfo As System.Windows.Forms.Label
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents btnmini As System.Windows.Forms.Button
    Friend WithEvents btnclose As System.Windows.Forms.Button
    Friend WithEvents lnkRegister As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkThirdParty As System.Windows.Forms.LinkLabel
End Class
