<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeviceSelectButton
    Inherits quameVik.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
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
        Me.btnShowDeviceSelectCMS = New quameVik.Components.tbButton()
        Me.btnShowAllDevice = New quameVik.Components.tbButton()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.btnRefresh = New quameVik.Components.tbButton()
        Me.btnRemove = New quameVik.Components.tbButton()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnShowDeviceSelectCMS
        '
        Me.btnShowDeviceSelectCMS.BackColor = System.Drawing.Color.Transparent
        Me.btnShowDeviceSelectCMS.ForeColor = System.Drawing.Color.Gray
        Me.btnShowDeviceSelectCMS.Location = New System.Drawing.Point(0, 0)
        Me.btnShowDeviceSelectCMS.Name = "btnShowDeviceSelectCMS"
        Me.btnShowDeviceSelectCMS.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.btnShowDeviceSelectCMS.Size = New System.Drawing.Size(413, 28)
        Me.btnShowDeviceSelectCMS.TabIndex = 0
        Me.btnShowDeviceSelectCMS.Text = "No devices connected"
        Me.btnShowDeviceSelectCMS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShowAllDevice
        '
        Me.btnShowAllDevice.BackColor = System.Drawing.Color.Transparent
        Me.btnShowAllDevice.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnShowAllDevice.FlatAppearance.BorderSize = 0
        Me.btnShowAllDevice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnShowAllDevice.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnShowAllDevice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowAllDevice.ForeColor = System.Drawing.Color.Gray
        Me.btnShowAllDevice.Image = Nothing
        Me.btnShowAllDevice.Location = New System.Drawing.Point(413, 1)
        Me.btnShowAllDevice.Name = "btnShowAllDevice"
        Me.btnShowAllDevice.Size = New System.Drawing.Size(29, 25)
        Me.btnShowAllDevice.TabIndex = 1
        Me.btnShowAllDevice.Text = "tbButton2"
        Me.btnShowAllDevice.UseVisualStyleBackColor = False
        '
        'picLoading
        '
        Me.picLoading.BackColor = System.Drawing.Color.Transparent
        Me.picLoading.Location = New System.Drawing.Point(76, 0)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(24, 24)
        Me.picLoading.TabIndex = 2
        Me.picLoading.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        Me.btnRefresh.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = Nothing
        Me.btnRefresh.Location = New System.Drawing.Point(449, 1)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "tbButtonRemove"
        Me.btnRefresh.UseVisualStyleBackColor = False
        Me.btnRefresh.Visible = False
        '
        'btnRemove
        '
        Me.btnRemove.BackColor = System.Drawing.Color.Transparent
        Me.btnRemove.FlatAppearance.BorderSize = 0
        Me.btnRemove.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Image = Nothing
        Me.btnRemove.Location = New System.Drawing.Point(419, 0)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 4
        Me.btnRemove.Text = "tbButtonRemove"
        Me.btnRemove.UseVisualStyleBackColor = False
        Me.btnRemove.Visible = False
        '
        'frmDeviceSelectButton
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(443, 27)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.btnShowAllDevice)
        Me.Controls.Add(Me.btnShowDeviceSelectCMS)
        Me.Name = "frmDeviceSelectButton"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.ShowBorder = False
        Me.Text = "frmDeviceSelectButton"
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnShowDeviceSelectCMS As quameVik.Components.tbButton
    Friend WithEvents btnShowAllDevice As quameVik.Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents btnRemove As quameVik.Components.tbButton
End Class
