<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucAirMirrorTipOnScreen
    Inherits System.Windows.Forms.UserControl

    'Control 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.AutoEllipsis = True
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.lblText.Location = New System.Drawing.Point(0, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Padding = New System.Windows.Forms.Padding(1)
        Me.lblText.Size = New System.Drawing.Size(360, 37)
        Me.lblText.TabIndex = 20
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ucAirMirrorTipOnScreen
        '
        Me.AutoSize = True
        Me.Controls.Add(Me.lblText)
        Me.Name = "ucAirMirrorTipOnScreen"
        Me.Size = New System.Drawing.Size(360, 37)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblText As Label
End Class
