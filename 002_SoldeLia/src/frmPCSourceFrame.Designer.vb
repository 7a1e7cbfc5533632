<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPCSourceFrame
    Inherits quameVik.Components.tbBaseGuiForm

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
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SkPanel1 = New quameVik.CoreModule.skPanel() With {.Name = "SkPanel1", .Dock = DockStyle.Fill}
        Me.pnlTop = New quameVik.CoreModule.skPanel() With {.Name = "pnlTop", .Dock = DockStyle.Top, .Height = 4}
        Me.pnlBottom = New quameVik.CoreModule.skPanel() With {.Name = "pnlBottom", .Dock = DockStyle.Bottom, .Height = 4}
        Me.pnlLeft = New quameVik.CoreModule.skPanel() With {.Name = "pnlLeft", .Dock = DockStyle.Left, .Width = 4}
        Me.pnlRight = New quameVik.CoreModule.skPanel() With {.Name = "pnlRight", .Dock = DockStyle.Right, .Width = 4}
        Me.Controls.AddRange(New Control() {Me.SkPanel1, Me.pnlTop, Me.pnlBottom, Me.pnlLeft, Me.pnlRight})
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmPCSourceFrame"
    End Sub
    Friend WithEvents pnlLeft As quameVik.CoreModule.skPanel
    Friend WithEvents pnlBottom As quameVik.CoreModule.skPanel
    Friend WithEvents pnlTop As quameVik.CoreModule.skPanel
    Friend WithEvents pnlRight As quameVik.CoreModule.skPanel
    Friend WithEvents SkPanel1 As quameVik.CoreModule.skPanel
End Class
