<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvatorEdit
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.CtlBrowser = New quameVik.Components.tbWebBrowserEx()
        Me.pnlTop = New quameVik.Components.tbPanel()
        Me.pnlBory = New quameVik.Components.tbPanel()
        Me.pnlTopRight = New quameVik.Components.tbPanel()
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.BackgroundImage = Global.SoldeLia.My.Resources.RenleLixResource.form_bg
        Me.pnlContainer.Controls.Add(Me.btnmini)
        Me.pnlContainer.Controls.Add(Me.btnclose)
        Me.pnlContainer.Controls.Add(Me.pnlTopRight)
        Me.pnlContainer.Controls.Add(Me.CtlBrowser)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(7, 7)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(446, 486)
        Me.pnlContainer.TabIndex = 5
        '
        'btnmini
        '
        Me.btnmini.AutoSetPos = False
        Me.btnmini.Location = New System.Drawing.Point(387, 1)
        Me.btnmini.LocX = 15
        Me.btnmini.LocY = 19
        Me.btnmini.MaximumSize = New System.Drawing.Size(26, 26)
        Me.btnmini.MinimumSize = New System.Drawing.Size(26, 26)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(26, 26)
        Me.btnmini.TabIndex = 3
        '
        'btnclose
        '
        Me.btnclose.AutoSetPos = False
        Me.btnclose.Location = New System.Drawing.Point(417, 1)
        Me.btnclose.LocX = 15
        Me.btnclose.LocY = 19
        Me.btnclose.MaximumSize = New System.Drawing.Size(27, 26)
        Me.btnclose.MinimumSize = New System.Drawing.Size(27, 26)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(27, 26)
        Me.btnclose.TabIndex = 2
        '
        'CtlBrowser
        '
        Me.CtlBrowser.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlBrowser.Location = New System.Drawing.Point(0, 26)
        Me.CtlBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.CtlBrowser.Name = "CtlBrowser"
        Me.CtlBrowser.Size = New System.Drawing.Size(446, 460)
        Me.CtlBrowser.TabIndex = 1
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(7, 486)
        Me.pnlTop.TabIndex = 6
        '
        'pnlBory
        '
        Me.pnlBory.BackColor = System.Drawing.Color.Transparent
        Me.pnlBory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBory.Location = New System.Drawing.Point(7, 493)
        Me.pnlBory.Name = "pnlBory"
        Me.pnlBory.Size = New System.Drawing.Size(446, 7)
        Me.pnlBory.TabIndex = 7
        '
        'pnlTopRight
        '
        Me.pnlTopRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTopRight.Location = New System.Drawing.Point(440, 0)
        Me.pnlTopRight.Name = "pnlTopRight"
        Me.pnlTopRight.Size = New System.Drawing.Size(6, 26)
        Me.pnlTopRight.TabIndex = 4
        '
        'frmAvatorEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 500)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBory)
        Me.Icon = Global.SoldeLia.My.Resources.RenleLixResource.RenleLix
        Me.Name = "frmAvatorEdit"
        Me.Padding = New System.Windows.Forms.Padding(7, 7, 7, 7)
        Me.Text = "Modify Profile Photo"
        Me.pnlContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Private WithEvents CtlBrowser As quameVik.Components.tbWebBrowserEx
    Friend pnlTop As quameVik.Components.tbPanel
    Friend pnlBory As quameVik.Components.tbPanel
    Friend pnlTopRight As quameVik.Components.tbPanel

End Class
