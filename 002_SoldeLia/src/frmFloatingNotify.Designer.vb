<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloatingNotify
    Inherits frmAirBase

    'Form 重写 Dispose，以清理组件列表。
<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloatingNotify))
        Me.pnlNoNotify = New quameVik.Components.tbPanel()
        Me.pnlNotify = New quameVik.Components.tbPanel()
        Me.SuspendLayout()
        '
        'pnlNoNotify
        '
        resources.ApplyResources(Me.pnlNoNotify, "pnlNoNotify")
        Me.pnlNoNotify.Name = "pnlNoNotify"
        '
        'pnlNotify
        '
        resources.ApplyResources(Me.pnlNotify, "pnlNotify")
        Me.pnlNotify.Name = "pnlNotify"
        '
        'frmFloatingNotify
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlNotify)
        Me.Controls.Add(Me.pnlNoNotify)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFloatingNotify"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNoNotify As quameVik.Components.tbPanel
    Friend WithEvents pnlNotify As quameVik.Components.tbPanel
End Class
