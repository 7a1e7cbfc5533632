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
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(360, 260)
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(8, 32, 8, 8)
        '
        'btnclose
        '
        Me.btnclose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnclose.Location = New System.Drawing.Point(332, 4)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(24, 24)
        Me.btnclose.Text = "X"
        '
        'btnMini
        '
        Me.btnMini.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnMini.Location = New System.Drawing.Point(304, 4)
        Me.btnMini.Name = "btnMini"
        Me.btnMini.Size = New System.Drawing.Size(24, 24)
        Me.btnMini.Text = "_"
        '
        'frmConnectingDevice
        '
        Me.ClientSize = New System.Drawing.Size(360, 260)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmConnectingDevice"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents btnMini As quameVik.Components.tbButton
End Class
