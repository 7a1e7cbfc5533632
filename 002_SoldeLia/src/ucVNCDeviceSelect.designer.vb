<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVNCDeviceSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVNCDeviceSelect))
        Me.picDeviceSelect = New System.Windows.Forms.PictureBox()
        Me.lblSelectDevice = New System.Windows.Forms.Label()
        Me.mcpMoveCloud = New SoldeLia.tbMoveCloudPanelEx()
        Me.pnlDeviceSelect = New System.Windows.Forms.Panel()
        CType(Me.picDeviceSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDeviceSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'picDeviceSelect
        '
        Me.picDeviceSelect.AccessibleDescription = Nothing
        Me.picDeviceSelect.AccessibleName = Nothing
        resources.ApplyResources(Me.picDeviceSelect, "picDeviceSelect")
        Me.picDeviceSelect.BackgroundImage = Nothing
        Me.picDeviceSelect.Font = Nothing
        Me.picDeviceSelect.ImageLocation = Nothing
        Me.picDeviceSelect.Name = "picDeviceSelect"
        Me.picDeviceSelect.TabStop = False
        '
        'lblSelectDevice
        '
        Me.lblSelectDevice.AccessibleDescription = Nothing
        Me.lblSelectDevice.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSelectDevice, "lblSelectDevice")
        Me.lblSelectDevice.Font = Nothing
        Me.lblSelectDevice.Name = "lblSelectDevice"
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
        'pnlDeviceSelect
        '
        Me.pnlDeviceSelect.AccessibleDescription = Nothing
        Me.pnlDeviceSelect.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlDeviceSelect, "pnlDeviceSelect")
        Me.pnlDeviceSelect.BackgroundImage = Nothing
        Me.pnlDeviceSelect.Controls.Add(Me.picDeviceSelect)
        Me.pnlDeviceSelect.Controls.Add(Me.lblSelectDevice)
        Me.pnlDeviceSelect.Controls.Add(Me.mcpMoveCloud)
        Me.pnlDeviceSelect.Font = Nothing
        Me.pnlDeviceSelect.Name = "pnlDeviceSelect"
        '
        'ucVNCDeviceSelect
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.pnlDeviceSelect)
        Me.Font = Nothing
        Me.Name = "ucVNCDeviceSelect"
        CType(Me.picDeviceSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDeviceSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picDeviceSelect As System.Windows.Forms.PictureBox
    Friend WithEvents lblSelectDevice As System.Windows.Forms.Label
    Friend WithEvents mcpMoveCloud As SoldeLia.tbMoveCloudPanelEx
    Friend WithEvents pnlDeviceSelect As System.Windows.Forms.Panel

End Class
