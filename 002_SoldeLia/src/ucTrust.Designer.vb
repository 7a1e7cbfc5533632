<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTrust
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
        Me.lblNoDevice = New System.Windows.Forms.Label()
        Me.dgvTrustList = New System.Windows.Forms.DataGridView()
        Me.colDeviceName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIPAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsTrust = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlNoTrust = New System.Windows.Forms.Panel()
        Me.lblTrustRemark = New System.Windows.Forms.Label()
        Me.TbLabel2 = New quameVik.Components.tbLabel()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.TbLabel1 = New quameVik.Components.tbLabel()
        Me.lblTrust = New System.Windows.Forms.Label()
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.pnlTrustDevice = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNoTrust.SuspendLayout()
        Me.pnlTrustDevice.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNoDevice
        '
        Me.lblNoDevice.Font = New System.Drawing.Font("ˎ̥", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNoDevice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lblNoDevice.Location = New System.Drawing.Point(60, 168)
        Me.lblNoDevice.Name = "lblNoDevice"
        Me.lblNoDevice.Size = New System.Drawing.Size(600, 60)
        Me.lblNoDevice.TabIndex = 2
        Me.lblNoDevice.Text = "No trusted devices"
        Me.lblNoDevice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.SoldeLia.My.Resources.Resources.nodevice128
        Me.PictureBox1.Location = New System.Drawing.Point(227, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(265, 128)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'pnlNoTrust
        '
        Me.pnlNoTrust.Controls.Add(Me.lblTrustRemark)
        Me.pnlNoTrust.Controls.Add(Me.TbLabel2)
        Me.pnlNoTrust.Location = New System.Drawing.Point(25, 236)
        Me.pnlNoTrust.Name = "pnlNoTrust"
        Me.pnlNoTrust.Size = New System.Drawing.Size(674, 150)
        Me.pnlNoTrust.TabIndex = 6
        '
        'lblTrustRemark
        '
        Me.lblTrustRemark.Location = New System.Drawing.Point(198, 22)
        Me.lblTrustRemark.Name = "lblTrustRemark"
        Me.lblTrustRemark.Size = New System.Drawing.Size(458, 116)
        Me.lblTrustRemark.TabIndex = 8
        Me.lblTrustRemark.Text = "A phone that links with this computer is trusted and listed here; its menu's Delete removes it."
        '
        'TbLabel2
        '
        Me.TbLabel2.AutoSize = True
        Me.TbLabel2.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TbLabel2.ForeColor = System.Drawing.Color.Gray
        Me.TbLabel2.Location = New System.Drawing.Point(36, 22)
        Me.TbLabel2.Name = "TbLabel2"
        Me.TbLabel2.Size = New System.Drawing.Size(98, 15)
        Me.TbLabel2.TabIndex = 7
        Me.TbLabel2.Text = "Trusted devices"
        '
        'lblIPAddress
        '
        Me.lblIPAddress.Location = New System.Drawing.Point(120, 82)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(168, 23)
        Me.lblIPAddress.TabIndex = 4
        Me.lblIPAddress.Text = "Label1"
        '
        'TbLabel1
        '
        Me.TbLabel1.AutoSize = True
        Me.TbLabel1.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TbLabel1.ForeColor = System.Drawing.Color.Gray
        Me.TbLabel1.Location = New System.Drawing.Point(33, 84)
        Me.TbLabel1.Name = "TbLabel1"
        Me.TbLabel1.Size = New System.Drawing.Size(80, 15)
        Me.TbLabel1.TabIndex = 3
        Me.TbLabel1.Text = "IP Address"
        '
        'lblTrust
        '
        Me.lblTrust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lblTrust.Location = New System.Drawing.Point(462, 33)
        Me.lblTrust.Name = "lblTrust"
        Me.lblTrust.Size = New System.Drawing.Size(176, 23)
        Me.lblTrust.TabIndex = 2
        Me.lblTrust.Text = "Trust"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDeviceName.Location = New System.Drawing.Point(32, 33)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(298, 23)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "Label1"
        '
        'pnlTrustDevice
        '
        Me.pnlTrustDevice.Controls.Add(Me.lblIPAddress)
        Me.pnlTrustDevice.Controls.Add(Me.TbLabel1)
        Me.pnlTrustDevice.Controls.Add(Me.lblTrust)
        Me.pnlTrustDevice.Controls.Add(Me.lblDeviceName)
        Me.pnlTrustDevice.Location = New System.Drawing.Point(24, 19)
        Me.pnlTrustDevice.Name = "pnlTrustDevice"
        Me.pnlTrustDevice.Size = New System.Drawing.Size(674, 138)
        Me.pnlTrustDevice.TabIndex = 7
        Me.pnlTrustDevice.ContextMenuStrip = Me.cmsTrust
        '
        'dgvTrustList
        '
        Me.dgvTrustList.AllowUserToAddRows = False
        Me.dgvTrustList.AllowUserToDeleteRows = False
        Me.dgvTrustList.BackgroundColor = System.Drawing.Color.White
        Me.dgvTrustList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDeviceName, Me.colIPAddress})
        Me.dgvTrustList.ContextMenuStrip = Me.cmsTrust
        Me.dgvTrustList.Location = New System.Drawing.Point(24, 165)
        Me.dgvTrustList.MultiSelect = False
        Me.dgvTrustList.Name = "dgvTrustList"
        Me.dgvTrustList.ReadOnly = True
        Me.dgvTrustList.RowHeadersVisible = False
        Me.dgvTrustList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTrustList.Size = New System.Drawing.Size(674, 300)
        Me.dgvTrustList.TabIndex = 8
        '
        'colDeviceName
        '
        Me.colDeviceName.HeaderText = "Device name"
        Me.colDeviceName.Name = "colDeviceName"
        Me.colDeviceName.Width = 400
        '
        'colIPAddress
        '
        Me.colIPAddress.HeaderText = "IP Address"
        Me.colIPAddress.Name = "colIPAddress"
        Me.colIPAddress.Width = 250
        '
        'cmsTrust
        '
        Me.cmsTrust.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsDelete})
        Me.cmsTrust.Name = "cmsTrust"
        '
        'cmsDelete
        '
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Text = "Delete"
        '
        'ucTrust
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlTrustDevice)
        Me.Controls.Add(Me.dgvTrustList)
        Me.Controls.Add(Me.pnlNoTrust)
        Me.Controls.Add(Me.lblNoDevice)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "ucTrust"
        Me.Size = New System.Drawing.Size(720, 340)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNoTrust.ResumeLayout(False)
        Me.pnlNoTrust.PerformLayout()
        Me.pnlTrustDevice.ResumeLayout(False)
        Me.pnlTrustDevice.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNoDevice As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlNoTrust As System.Windows.Forms.Panel
    Friend WithEvents lblTrustRemark As System.Windows.Forms.Label
    Friend WithEvents TbLabel2 As quameVik.Components.tbLabel
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents TbLabel1 As quameVik.Components.tbLabel
    Friend WithEvents lblTrust As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents pnlTrustDevice As System.Windows.Forms.Panel
    Friend WithEvents dgvTrustList As System.Windows.Forms.DataGridView
    Friend WithEvents colDeviceName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIPAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmsTrust As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsDelete As System.Windows.Forms.ToolStripMenuItem

End Class
