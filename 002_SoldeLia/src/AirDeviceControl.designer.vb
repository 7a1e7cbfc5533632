<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AirDeviceControl
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

    Friend WithEvents pnlDevices As quameVik.Components.tbPanel
    Friend WithEvents btnModelName As quameVik.Components.tbButton
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents pnlDgv As quameVik.Components.tbPanel
    Friend WithEvents tmrDragAndDrop As System.Windows.Forms.Timer
    Friend WithEvents pnlPushTitle As quameVik.Components.tbPanel
    Friend WithEvents pnlModeTitle As quameVik.Components.tbPanel
    Friend WithEvents tlpTitle As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlDragAndDrop As quameVik.Components.tbPanel
    Friend WithEvents lblDragAndDrop As System.Windows.Forms.LinkLabel

End Class
