<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckUser
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUserName = New quameVik.Components.tbLabel()
        Me.txtpwd = New SoldeLia.tbTextBoxEx()
        Me.lblErrInfo = New quameVik.Components.tbLabel()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.lblInstruction = New System.Windows.Forms.LinkLabel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.picGarrovik = New quameVik.Components.tbPictureBox()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.SuspendLayout()
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.ForeColor = System.Drawing.Color.Black
        Me.lblUserName.ForeColor_MouseDown = System.Drawing.SystemColors.WindowText
        Me.lblUserName.ForeColor_MouseHover = System.Drawing.SystemColors.WindowText
        Me.lblUserName.Location = New System.Drawing.Point(56, 53)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(390, 17)
        Me.lblUserName.TabIndex = 6
        Me.lblUserName.Text = "lblContent"
        '
        'txtpwd
        '
        Me.txtpwd.Location = New System.Drawing.Point(55, 83)
        Me.txtpwd.Name = "txtpwd"
        Me.txtpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtpwd.SelectedText = ""
        Me.txtpwd.SelectionLength = 0
        Me.txtpwd.SelectionStart = 0
        Me.txtpwd.Size = New System.Drawing.Size(291, 23)
        Me.txtpwd.TabIndex = 7
        '
        'lblErrInfo
        '
        Me.lblErrInfo.AutoSize = True
        Me.lblErrInfo.ForeColor = System.Drawing.Color.Red
        Me.lblErrInfo.ForeColor_MouseDown = System.Drawing.SystemColors.WindowText
        Me.lblErrInfo.ForeColor_MouseHover = System.Drawing.SystemColors.WindowText
        Me.lblErrInfo.Location = New System.Drawing.Point(55, 110)
        Me.lblErrInfo.Name = "lblErrInfo"
        Me.lblErrInfo.Size = New System.Drawing.Size(205, 17)
        Me.lblErrInfo.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.AutoSetPos = True
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Location = New System.Drawing.Point(262, 119)
        Me.btnCancel.LocX = 0
        Me.btnCancel.LocY = 0
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.AutoSetPos = True
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.Location = New System.Drawing.Point(373, 119)
        Me.btnOK.LocX = 0
        Me.btnOK.LocY = 0
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 9
        '
        'lblInstruction
        '
        Me.lblInstruction.AutoSize = True
        Me.lblInstruction.Location = New System.Drawing.Point(55, 143)
        Me.lblInstruction.Name = "lblInstruction"
        Me.lblInstruction.Size = New System.Drawing.Size(133, 14)
        Me.lblInstruction.TabIndex = 11
        Me.lblInstruction.TabStop = True
        Me.lblInstruction.Text = "LinkLabel1  ddddddd"
        '
        'btnclose
        '
        Me.btnclose.Location = New System.Drawing.Point(389, 1)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(85, 29)
        Me.btnclose.TabIndex = 5
        '
        'picGarrovik
        '
        Me.picGarrovik.Image = Global.SoldeLia.My.Resources.RenleLixResource.garrovik
        Me.picGarrovik.Location = New System.Drawing.Point(10, 10)
        Me.picGarrovik.Name = "picGarrovik"
        Me.picGarrovik.Size = New System.Drawing.Size(45, 42)
        Me.picGarrovik.TabIndex = 3
        Me.picGarrovik.TabStop = False
        '
        'btnmini
        '
        Me.btnmini.Image = Nothing
        Me.btnmini.Location = New System.Drawing.Point(362, 1)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(27, 29)
        Me.btnmini.TabIndex = 1
        '
        'frmCheckUser
        '
        Me.ClientSize = New System.Drawing.Size(461, 181)
        Me.Controls.Add(Me.lblInstruction)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblErrInfo)
        Me.Controls.Add(Me.txtpwd)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.picGarrovik)
        Me.Controls.Add(Me.btnmini)
        Me.Text = "Add device"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUserName As quameVik.Components.tbLabel
    Friend WithEvents txtpwd As SoldeLia.tbTextBoxEx
    Friend WithEvents lblErrInfo As quameVik.Components.tbLabel
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents lblInstruction As System.Windows.Forms.LinkLabel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents picGarrovik As quameVik.Components.tbPictureBox
    Friend WithEvents btnmini As quameVik.Components.tbButton

End Class
