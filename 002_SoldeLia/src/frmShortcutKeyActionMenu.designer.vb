<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShortcutKeyActionMenu
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

    Friend WithEvents btnRotate As tbMiddleCenterIconButton
    Friend WithEvents btnVideo As tbMiddleCenterIconButton
    Friend WithEvents btnDefinition As tbMiddleCenterIconButton
    Friend WithEvents btnScreenshot As tbMiddleCenterIconButton
    Friend WithEvents cmsSaveAS As quameVik.Components.tbContextMenuStrip
    Friend WithEvents smiSaveAs As ToolStripMenuItem
    Friend WithEvents smiOpenFolder As ToolStripMenuItem
    Friend WithEvents smiSaveToClip As ToolStripMenuItem
    Friend WithEvents btnQuality As tbMiddleCenterIconButton
    Friend WithEvents cmsQuality As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiHD As ToolStripMenuItem
    Friend WithEvents tsmiSD As ToolStripMenuItem
    Friend WithEvents tsmiLD As ToolStripMenuItem
    Friend WithEvents btnVolumn As tbMiddleCenterIconButton
    Friend WithEvents btnLock As tbMiddleCenterIconButton
    Friend WithEvents btnDown As tbMiddleCenterIconButton
    Friend WithEvents btnUp As tbMiddleCenterIconButton
    Friend WithEvents btnZoomIn As tbMiddleCenterIconButton
    Friend WithEvents btnZoomOut As tbMiddleCenterIconButton
    Friend WithEvents btnMenu As tbMiddleCenterIconButton
    Friend WithEvents btnFull As tbMiddleCenterIconButton
    Friend WithEvents pnlShortcutKey As quameVik.Components.tbPanel
    Friend WithEvents btnCTRLSpace As quameVik.Components.tbButton
    Friend WithEvents btnCTRLX As quameVik.Components.tbButton
    Friend WithEvents btnCTRLA As quameVik.Components.tbButton
    Friend WithEvents btnCTRLZ As quameVik.Components.tbButton
    Friend WithEvents btnCTRLV As quameVik.Components.tbButton
    Friend WithEvents btnCTRLC As quameVik.Components.tbButton
End Class
