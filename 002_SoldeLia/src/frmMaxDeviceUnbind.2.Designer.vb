<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaxDeviceUnbind
    Inherits frmPngBase

    'Form 重写 Dispose，以清理组件列表。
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaxDeviceUnbind))
        Me.pnlTop = New quameVik.Components.tbPanel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.lblStepContent3 = New System.Windows.Forms.Label()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnGoPremium = New quameVik.Components.tbButton()
        Me.pnlDgv = New quameVik.Components.tbPanel()
        Me.btnUnbind = New quameVik.Components.tbButton()
        Me.picWarning = New System.Windows.Forms.PictureBox()
        Me.lblErrInfo = New quameVik.Components.tbLabel()
        Me.picLoading = New quameVik.Components.tbPictureBox()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.pnlTop.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(434, 50)
        Me.pnlTop.TabIndex = 6
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblTitle.Size = New System.Drawing.Size(434, 50)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Delete devices over limit"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContent
        '
        Me.lblContent.BackColor = System.Drawing.Color.Transparent
        Me.lblContent.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblContent.Location = New System.Drawing.Point(37, 95)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(101, 19)
        Me.lblContent.TabIndex = 6
        Me.lblContent.Text = "Step 2"
        Me.lblContent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStepContent3
        '
        Me.lblStepContent3.BackColor = System.Drawing.Color.Transparent
        Me.lblStepContent3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStepContent3.Location = New System.Drawing.Point(37, 136)
        Me.lblStepContent3.Name = "lblStepContent3"
        Me.lblStepContent3.Size = New System.Drawing.Size(336, 39)
        Me.lblStepContent3.TabIndex = 7
        Me.lblStepContent3.Text = "If you purchased our premium version through the official channels, here you can " &
    "unbind the device and delete it. "
        Me.lblStepContent3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.ConerRadius = 5
        Me.btnClose.DownBack = Nothing
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClose.Location = New System.Drawing.Point(71, 411)
        Me.btnClose.MouseBack = Nothing
        Me.btnClose.Name = "btnClose"
        Me.btnClose.NormlBack = Nothing
        Me.btnClose.Size = New System.Drawing.Size(130, 38)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Cancle"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(396, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'btnGoPremium
        '
        Me.btnGoPremium.ConerRadius = 5
        Me.btnGoPremium.DownBack = Nothing
        Me.btnGoPremium.FlatAppearance.BorderSize = 0
        Me.btnGoPremium.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGoPremium.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGoPremium.Location = New System.Drawing.Point(241, 411)
        Me.btnGoPremium.MouseBack = Nothing
        Me.btnGoPremium.Name = "btnGoPremium"
        Me.btnGoPremium.NormlBack = Nothing
        Me.btnGoPremium.Size = New System.Drawing.Size(130, 38)
        Me.btnGoPremium.TabIndex = 17
        Me.btnGoPremium.Text = "Go Premium"
        Me.btnGoPremium.UseVisualStyleBackColor = True
        '
        'pnlDgv
        '
        Me.pnlDgv.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.pnlDgv.Location = New System.Drawing.Point(40, 185)
        Me.pnlDgv.Name = "pnlDgv"
        Me.pnlDgv.Size = New System.Drawing.Size(336, 161)
        Me.pnlDgv.TabIndex = 18
        '
        'btnUnbind
        '
        Me.btnUnbind.ConerRadius = 5
        Me.btnUnbind.DownBack = Nothing
        Me.btnUnbind.Enabled = False
        Me.btnUnbind.FlatAppearance.BorderSize = 0
        Me.btnUnbind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnbind.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnUnbind.Location = New System.Drawing.Point(241, 361)
        Me.btnUnbind.MouseBack = Nothing
        Me.btnUnbind.Name = "btnUnbind"
        Me.btnUnbind.NormlBack = Nothing
        Me.btnUnbind.Size = New System.Drawing.Size(130, 38)
        Me.btnUnbind.TabIndex = 19
        Me.btnUnbind.Text = "Unbind"
        Me.btnUnbind.UseVisualStyleBackColor = True
        '
        'picWarning
        '
        Me.picWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.picWarning.Image = CType(resources.GetObject("picWarning.Image"), System.Drawing.Image)
        Me.picWarning.Location = New System.Drawing.Point(40, 362)
        Me.picWarning.Name = "picWarning"
        Me.picWarning.Size = New System.Drawing.Size(17, 17)
        Me.picWarning.TabIndex = 38
        Me.picWarning.TabStop = False
        '
        'lblErrInfo
        '
        Me.lblErrInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblErrInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrInfo.ForeColor = System.Drawing.Color.Red
        Me.lblErrInfo.Location = New System.Drawing.Point(62, 362)
        Me.lblErrInfo.Name = "lblErrInfo"
        Me.lblErrInfo.Size = New System.Drawing.Size(169, 37)
        Me.lblErrInfo.TabIndex = 37
        Me.lblErrInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLoading
        '
        Me.picLoading.Image = CType(resources.GetObject("picLoading.Image"), System.Drawing.Image)
        Me.picLoading.Location = New System.Drawing.Point(158, 360)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(40, 40)
        Me.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLoading.TabIndex = 39
        Me.picLoading.TabStop = False
        Me.picLoading.Visible = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.picLoading)
        Me.pnlMain.Controls.Add(Me.picWarning)
        Me.pnlMain.Controls.Add(Me.lblErrInfo)
        Me.pnlMain.Controls.Add(Me.btnUnbind)
        Me.pnlMain.Controls.Add(Me.pnlDgv)
        Me.pnlMain.Controls.Add(Me.btnGoPremium)
        Me.pnlMain.Controls.Add(Me.btnClose)
        Me.pnlMain.Controls.Add(Me.PictureBox2)
        Me.pnlMain.Controls.Add(Me.lblStepContent3)
        Me.pnlMain.Controls.Add(Me.lblContent)
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(1, 1)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(434, 470)
        Me.pnlMain.SizeMode = quameVik.Components.tbPanel.tbSizeMode.Custom
        Me.pnlMain.TabIndex = 23
        '
        'frmMaxDeviceUnbind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 472)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMaxDeviceUnbind"
        Me.Text = "AirDroid"
        Me.pnlTop.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
