<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVNCInitialize
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVNCInitialize))
        Me.mcpMoveCloud = New SoldeLia.tbMoveCloudPanelEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblStudio = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.mcpMoveCloud.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mcpMoveCloud
        '
        Me.mcpMoveCloud.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mcpMoveCloud.Controls.Add(Me.Panel1)
        Me.mcpMoveCloud.DragMode = True
        Me.mcpMoveCloud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mcpMoveCloud.Location = New System.Drawing.Point(0, 0)
        Me.mcpMoveCloud.Name = "mcpMoveCloud"
        Me.mcpMoveCloud.Size = New System.Drawing.Size(728, 573)
        Me.mcpMoveCloud.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblStudio)
        Me.Panel1.Controls.Add(Me.picLogo)
        Me.Panel1.Location = New System.Drawing.Point(81, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(563, 76)
        Me.Panel1.TabIndex = 4
        '
        'lblStudio
        '
        Me.lblStudio.AutoSize = True
        Me.lblStudio.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!)
        Me.lblStudio.Location = New System.Drawing.Point(177, 38)
        Me.lblStudio.Name = "lblStudio"
        Me.lblStudio.Size = New System.Drawing.Size(278, 26)
        Me.lblStudio.TabIndex = 0
        Me.lblStudio.Text = "RenleLix"
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Image = Global.SoldeLia.My.Resources.RenleLix.ToBitmap()
        Me.picLogo.Location = New System.Drawing.Point(3, 16)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(60, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 2
        Me.picLogo.TabStop = False
        '
        'ucVNCInitialize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Controls.Add(Me.mcpMoveCloud)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucVNCInitialize"
        Me.Size = New System.Drawing.Size(728, 573)
        Me.mcpMoveCloud.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mcpMoveCloud As tbMoveCloudPanelEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblStudio As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox

End Class
