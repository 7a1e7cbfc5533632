<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvatorEdit
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Name = "pnlContainer"
        '
        'btnmini
        '
        Me.btnmini.Name = "btnmini"
        '
        'btnclose
        '
        Me.btnclose.Name = "btnclose"
        '
        'frmAvatorEdit
        '
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.btnclose)
        Me.Name = "frmAvatorEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
