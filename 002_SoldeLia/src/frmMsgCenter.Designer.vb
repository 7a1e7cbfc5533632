<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgCenter
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    End Sub

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnSetting As quameVik.Components.tbButton
    Friend WithEvents menuMain As quameVik.Components.tbContextMenuStrip
    Friend WithEvents btn_Setting As quameVik.Components.tbButton
    Friend WithEvents rdbUserCenter As quameVik.Components.tbRadioButton
    Friend WithEvents btnSNS As quameVik.Components.tbButton
    Friend WithEvents btnWeb As quameVik.Components.tbButton
    Friend WithEvents lblTestMode As System.Windows.Forms.Label
    Friend WithEvents btnFeedBackLeft As quameVik.Components.tbButton
    Friend WithEvents btnConnectFailureGuide As quameVik.Components.tbButton
    Friend WithEvents tsmFloating As ToolStripMenuItem
    Friend WithEvents tsmNoDisturb As ToolStripMenuItem
End Class
