<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKnockOut
    Inherits frmPngBase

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
        Me.lnkMsg = New System.Windows.Forms.LinkLabel()
        Me.picGarrovik = New quameVik.Components.tbPictureBox()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.SuspendLayout()
        '
        'lnkMsg
        '
        Me.lnkMsg.AutoSize = True
        Me.lnkMsg.Location = New System.Drawing.Point(66, 67)
        Me.lnkMsg.Name = "lnkMsg"
        Me.lnkMsg.Size = New System.Drawing.Size(35, 14)
        Me.lnkMsg.TabIndex = 11
        Me.lnkMsg.TabStop = True
        Me.lnkMsg.Text = "xxxxxx"
        '
        'picGarrovik
        '
        Me.picGarrovik.Image = Global.SoldeLia.My.Resources.RenleLixResource.garrovik
        Me.picGarrovik.Location = New System.Drawing.Point(10, 10)
        Me.picGarrovik.Name = "picGarrovik"
        Me.picGarrovik.Size = New System.Drawing.Size(45, 42)
        Me.picGarrovik.TabIndex = 10
        Me.picGarrovik.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.AutoSetPos = True
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(465, 150)
        Me.btnOK.LocX = 0
        Me.btnOK.LocY = 0
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.AutoSetPos = True
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Location = New System.Drawing.Point(371, 150)
        Me.btnCancel.LocX = 0
        Me.btnCancel.LocY = 0
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 12
        '
        'btnmini
        '
        Me.btnmini.Image = Nothing
        Me.btnmini.Location = New System.Drawing.Point(433, 1)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(27, 29)
        Me.btnmini.TabIndex = 14
        '
        'btnclose
        '
        Me.btnclose.Location = New System.Drawing.Point(462, 1)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(27, 29)
        Me.btnclose.TabIndex = 15
        '
        'frmKnockOut
        '
        Me.ClientSize = New System.Drawing.Size(561, 218)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lnkMsg)
        Me.Controls.Add(Me.picGarrovik)
        Me.Text = "Kick Off User"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lnkMsg As System.Windows.Forms.LinkLabel
    Friend WithEvents picGarrovik As quameVik.Components.tbPictureBox
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnclose As quameVik.Components.tbButton

End Class
