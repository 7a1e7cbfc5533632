<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckUser
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUserName = New quameVik.Components.tbLabel()
        Me.txtpwd = New SoldeLia.tbTextBoxEx()
        Me.lblErrInfo = New quameVik.Components.tbLabel()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.lblInstruction = New System.Windows.Forms.LinkLabel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.picAirdroid = New quameVik.Components.tbPictureBox()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.SuspendLayout()
        '
        'lblUserName
        '
        Me.lblUserName.Name = "lblUserName"
        '
        'txtpwd
        '
        Me.txtpwd.Name = "txtpwd"
        '
        'lblErrInfo
        '
        Me.lblErrInfo.Name = "lblErrInfo"
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        '
        'btnOK
        '
        Me.btnOK.Name = "btnOK"
        '
        'lblInstruction
        '
        Me.lblInstruction.Name = "lblInstruction"
        '
        'btnclose
        '
        Me.btnclose.Name = "btnclose"
        '
        'picAirdroid
        '
        Me.picAirdroid.Name = "picAirdroid"
        '
        'btnmini
        '
        Me.btnmini.Name = "btnmini"
        '
        'frmCheckUser
        '
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtpwd)
        Me.Controls.Add(Me.lblErrInfo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblInstruction)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.picAirdroid)
        Me.Controls.Add(Me.btnmini)
        Me.Name = "frmCheckUser"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents picAirdroid As quameVik.Components.tbPictureBox
End Class
