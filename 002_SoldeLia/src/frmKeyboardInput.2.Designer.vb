<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeyboardInput
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKeyboardInput))
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.txtInputBox = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(1100, 720)
        Me.pnlContainer.TabIndex = 0
        '
        'btnmini
        '
        Me.btnmini.BackColor = System.Drawing.Color.White
        Me.btnmini.ForeColor = System.Drawing.Color.Transparent
        Me.btnmini.IdleImage = Global.SoldeLia.My.Resources.Resources.title_mini_n
        Me.btnmini.Location = New System.Drawing.Point(1043, 3)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(18, 18)
        Me.btnmini.TabIndex = 1
        Me.btnmini.TabStop = False
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.White
        Me.btnclose.ForeColor = System.Drawing.Color.Transparent
        Me.btnclose.IdleImage = Global.SoldeLia.My.Resources.Resources.title_close_n
        Me.btnclose.Location = New System.Drawing.Point(1067, 3)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(27, 18)
        Me.btnclose.TabIndex = 0
        Me.btnclose.TabStop = False
        '
        'txtInputBox
        '
        Me.txtInputBox.Location = New System.Drawing.Point(47, 38)
        Me.txtInputBox.Name = "txtInputBox"
        Me.txtInputBox.Size = New System.Drawing.Size(219, 26)
        Me.txtInputBox.TabIndex = 2
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(48, 85)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(217, 14)
        Me.RadioButton1.TabIndex = 3
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(48, 118)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(217, 30)
        Me.RadioButton2.TabIndex = 4
        '
        'frmKeyboardInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 196)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.txtInputBox)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKeyboardInput"
        Me.Text = "Keyboard Input"
        Me.pnlContainer.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
