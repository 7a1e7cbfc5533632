<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectingDevice
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.btnclose)
        Me.pnlMain.Controls.Add(Me.btnMini)
        Me.pnlMain.Name = "pnlMain"
        '
        'btnclose
        '
        Me.btnclose.Name = "btnclose"
        '
        'btnMini
        '
        Me.btnMini.Name = "btnMini"
        '
        'frmConnectingDevice
        '
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmConnectingDevice"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents btnMini As quameVik.Components.tbButton
End Class
