<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVNCNoSupportDevice
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVNCNoSupportDevice))
        Me.pnlHint = New System.Windows.Forms.Panel()
        Me.btnSelectDevice = New quameVik.Components.tbButton()
        Me.mcpMoveCloud = New SoldeLia.tbMoveCloudPanelEx()
        Me.picHintImage = New System.Windows.Forms.PictureBox()
        Me.lblGoOn = New System.Windows.Forms.LinkLabel()
        Me.cbNoHint = New quameVik.Components.tbCheckBox()
        Me.lblHint = New System.Windows.Forms.LinkLabel()
        Me.pnlHint.SuspendLayout()
        CType(Me.picHintImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHint
        '
        Me.pnlHint.AccessibleDescription = Nothing
        Me.pnlHint.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlHint, "pnlHint")
        Me.pnlHint.BackgroundImage = Nothing
        Me.pnlHint.Controls.Add(Me.btnSelectDevice)
        Me.pnlHint.Controls.Add(Me.mcpMoveCloud)
        Me.pnlHint.Controls.Add(Me.picHintImage)
        Me.pnlHint.Controls.Add(Me.lblGoOn)
        Me.pnlHint.Controls.Add(Me.cbNoHint)
        Me.pnlHint.Controls.Add(Me.lblHint)
        Me.pnlHint.Font = Nothing
        Me.pnlHint.Name = "pnlHint"
        '
        'btnSelectDevice
        '
        Me.btnSelectDevice.AccessibleDescription = Nothing
        Me.btnSelectDevice.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelectDevice, "btnSelectDevice")
        Me.btnSelectDevice.BackgroundImage = Nothing
        Me.btnSelectDevice.Font = Nothing
        Me.btnSelectDevice.Name = "btnSelectDevice"
        '
        'mcpMoveCloud
        '
        Me.mcpMoveCloud.AccessibleDescription = Nothing
        Me.mcpMoveCloud.AccessibleName = Nothing
        resources.ApplyResources(Me.mcpMoveCloud, "mcpMoveCloud")
        Me.mcpMoveCloud.BackgroundImage = Nothing
        Me.mcpMoveCloud.Font = Nothing
        Me.mcpMoveCloud.Name = "mcpMoveCloud"
        Me.mcpMoveCloud.TargetControl = Nothing
        '
        'picHintImage
        '
        Me.picHintImage.AccessibleDescription = Nothing
        Me.picHintImage.AccessibleName = Nothing
        resources.ApplyResources(Me.picHintImage, "picHintImage")
        Me.picHintImage.BackgroundImage = Nothing
        Me.picHintImage.Font = Nothing
        Me.picHintImage.ImageLocation = Nothing
        Me.picHintImage.Name = "picHintImage"
        Me.picHintImage.TabStop = False
        '
        'lblGoOn
        '
        Me.lblGoOn.AccessibleDescription = Nothing
        Me.lblGoOn.AccessibleName = Nothing
        resources.ApplyResources(Me.lblGoOn, "lblGoOn")
        Me.lblGoOn.Font = Nothing
        Me.lblGoOn.Name = "lblGoOn"
        Me.lblGoOn.TabStop = True
        '
        'cbNoHint
        '
        Me.cbNoHint.AccessibleDescription = Nothing
        Me.cbNoHint.AccessibleName = Nothing
        resources.ApplyResources(Me.cbNoHint, "cbNoHint")
        Me.cbNoHint.BackgroundImage = Nothing
        Me.cbNoHint.Checked = False
        Me.cbNoHint.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cbNoHint.Font = Nothing
        Me.cbNoHint.Name = "cbNoHint"
        '
        'lblHint
        '
        Me.lblHint.AccessibleDescription = Nothing
        Me.lblHint.AccessibleName = Nothing
        resources.ApplyResources(Me.lblHint, "lblHint")
        Me.lblHint.Font = Nothing
        Me.lblHint.Name = "lblHint"
        Me.lblHint.TabStop = True
        '
        'ucVNCNoSupportDevice
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.pnlHint)
        Me.Font = Nothing
        Me.Name = "ucVNCNoSupportDevice"
        Me.pnlHint.ResumeLayout(False)
        Me.pnlHint.PerformLayout()
        CType(Me.picHintImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHint As System.Windows.Forms.Panel
    Friend WithEvents btnSelectDevice As quameVik.Components.tbButton
    Friend WithEvents mcpMoveCloud As SoldeLia.tbMoveCloudPanelEx
    Friend WithEvents picHintImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblGoOn As System.Windows.Forms.LinkLabel
    Friend WithEvents cbNoHint As quameVik.Components.tbCheckBox
    Friend WithEvents lblHint As System.Windows.Forms.LinkLabel

End Class
