<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAddFriend
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
    End Sub

    Friend WithEvents picAirdroid As quameVik.Components.tbPictureBox
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents txtMail As SoldeLia.tbTextBoxEx
    Friend WithEvents lblAddFriend As System.Windows.Forms.LinkLabel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblAddFriendInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents lblErrInfo As quameVik.Components.tbLabel
    Friend WithEvents picLoading As quameVik.Components.tbPictureBox
End Class
