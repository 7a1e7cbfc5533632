<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFloatingButton
    Inherits TransparencyForm

    '释放对象
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

    Friend WithEvents tmMouseEnter As System.Windows.Forms.Timer
    Friend WithEvents cmsFlatingButton As quameVik.Components.tbContextMenuStrip
    Friend WithEvents smiOpenMainForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiOpenSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiHideFlatingButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiHideFlatingButtonAlways As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiMarginConceal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTopMost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparencyNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency80 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmMouseMove As System.Windows.Forms.Timer
    Friend WithEvents tmCheckLoaction As System.Windows.Forms.Timer

End Class
