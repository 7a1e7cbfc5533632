<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeyboardInput
    Inherits SoldeLia.frmPngBase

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
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.txtInputBox = New System.Windows.Forms.TextBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblHint = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.BorderWidth = 1
        Me.pnlContainer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlContainer.Location = New System.Drawing.Point(31, 203)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(530, 260)
        Me.pnlContainer.TabIndex = 0
        '
        'btnmini
        '
        Me.btnmini.BackColor = System.Drawing.Color.Transparent
        Me.btnmini.BackgroundImage = Global.SoldeLia.My.Resources.Resources.fe
        Me.btnmini.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnmini.Location = New System.Drawing.Point(479, 10)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.Size = New System.Drawing.Size(28, 15)
        Me.btnmini.TabIndex = 4
        Me.btnmini.Text = "_"
        Me.btnmini.Tag = "DisableDrag"
        Me.ToolTip1.SetToolTip(Me.btnmini, Global.SoldeLia.My.Resources.Lang.lang_minimize)
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.BackgroundImage = Global.SoldeLia.My.Resources.Resources.bb
        Me.btnclose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnclose.Location = New System.Drawing.Point(511, 10)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(27, 14)
        Me.btnclose.TabIndex = 3
        Me.btnclose.Text = "X"
        Me.btnclose.Tag = "DisableDrag"
        Me.ToolTip1.SetToolTip(Me.btnclose, Global.SoldeLia.My.Resources.Lang.lang_close)
        '
        'txtInputBox
        '
        Me.txtInputBox.Font = New System.Drawing.Font("微软雅黑", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtInputBox.Location = New System.Drawing.Point(44, 32)
        Me.txtInputBox.Multiline = True
        Me.txtInputBox.Name = "txtInputBox"
        Me.txtInputBox.Size = New System.Drawing.Size(498, 110)
        Me.txtInputBox.TabIndex = 5
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.Black
        Me.RadioButton1.Location = New System.Drawing.Point(44, 157)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 16)
        Me.RadioButton1.TabIndex = 6
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "将键盘作为"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton2.ForeColor = System.Drawing.Color.Black
        Me.RadioButton2.Location = New System.Drawing.Point(238, 157)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(110, 16)
        Me.RadioButton2.TabIndex = 7
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "实时同步到手机"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'frmKeyboardInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 490)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.txtInputBox)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.lblHint)
        Me.Name = "frmKeyboardInput"
        Me.Text = "全屏窗体"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents txtInputBox As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblHint As System.Windows.Forms.Label
End Class
