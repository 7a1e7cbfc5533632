<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFriendListview
    Inherits frmDeviceListViewBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A closed window no longer hears of the account's friends (it was left subscribed, and its listing then failed).
        If disposing AndAlso mUser IsNot Nothing Then RemoveHandler mUser.OnFriendRefresh, AddressOf OnFriendRefresh
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Private mNoFriendForm As frmNoFriend
    Private tipInfo As ToolTip

    '注意: 以下过程是 Windows 窗体设计器所必需的

    '这个过程可以由 Windows 窗体设计器修改，
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub
End Class
