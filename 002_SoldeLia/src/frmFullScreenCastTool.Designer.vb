<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFullScreenCastTool
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents pnlLine As quameVik.Components.tbPanel
    Friend WithEvents btnExit As quameVik.Components.tbButton
    Friend WithEvents btnFit As quameVik.Components.tbButton
    Friend WithEvents btnRotation As quameVik.Components.tbButton
    Friend WithEvents btnSwitch As quameVik.Components.tbButton
    Friend WithEvents btnMicrophone As quameVik.CoreModule.skButton
    Friend WithEvents cmsListening As quameVik.Components.tbContextMenuStrip
    Friend WithEvents TbPanel1 As quameVik.Components.tbPanel
    Friend WithEvents btnControl As quameVik.Components.tbButton
    Friend WithEvents btnBack As quameVik.Components.tbButton
    Friend WithEvents btnHome As quameVik.Components.tbButton
    Friend WithEvents btnTask As quameVik.Components.tbButton
    Friend WithEvents btnControlCenter As quameVik.Components.tbButton
    Friend WithEvents btnNotification As quameVik.Components.tbButton
    Friend WithEvents TbPanel2 As quameVik.Components.tbPanel
    Friend WithEvents btnControlHelp As quameVik.Components.tbButton
    Friend WithEvents btnUp As quameVik.Components.tbButton
    Friend WithEvents btnDown As quameVik.Components.tbButton
    Friend WithEvents btnShortcutKey As quameVik.Components.tbButton
    Friend WithEvents cmuShortCut As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopy As ToolStripMenuItem
    Friend WithEvents tsmiCut As ToolStripMenuItem
    Friend WithEvents tsmiPaste As ToolStripMenuItem
    Friend WithEvents tsmiUndo As ToolStripMenuItem
    Friend WithEvents tsmiIME As ToolStripMenuItem
    Friend WithEvents btnCloseScreen As quameVik.Components.tbButton
    Friend WithEvents btnCoordinate As quameVik.Components.tbButton
    Friend WithEvents btnListening As quameVik.CoreModule.skButton
End Class
