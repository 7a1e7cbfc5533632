<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerifyEmail
    Inherits SoldeLia.frmPngBase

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

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picAirdroid = New quameVik.Components.tbPictureBox()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.lblAddFriend = New System.Windows.Forms.LinkLabel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblErrInfo = New quameVik.Components.tbLabel()
        Me.picLoading = New quameVik.Components.tbPictureBox()
        Me.SuspendLayout()
        '
        'picAirdroid
        '
        Me.picAirdroid.Name = "picAirdroid"
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        '
        'btnOK
        '
        Me.btnOK.Name = "btnOK"
        '
        'lblAddFriend
        '
        Me.lblAddFriend.Name = "lblAddFriend"
        '
        'btnclose
        '
        Me.btnclose.Name = "btnclose"
        '
        'lblErrInfo
        '
        Me.lblErrInfo.Name = "lblErrInfo"
        '
        'picLoading
        '
        Me.picLoading.Name = "picLoading"
        '
        'frmVerifyEmail
        '
        Me.Controls.Add(Me.picAirdroid)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblAddFriend)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.lblErrInfo)
        Me.Controls.Add(Me.picLoading)
        Me.Name = "frmVerifyEmail"
        Me.ResumeLayout(False)
    End Sub
End Class
