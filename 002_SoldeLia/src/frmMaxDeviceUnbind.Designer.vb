<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaxDeviceUnbind
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.pnlTop.Location = New System.Drawing.Point(0, 40)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.RoundMode = quameVik.Components.tbPanel.RoundType.None
        Me.pnlTop.Size = New System.Drawing.Size(539, 36)
        Me.pnlTop.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 22.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(69, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(409, 36)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Unbind the device to premium account"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblContent
        '
        Me.lblContent.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblContent.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblContent.ForeColor = System.Drawing.Color.White
        Me.lblContent.Location = New System.Drawing.Point(0, 0)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(556, 251)
        Me.lblContent.TabIndex = 3
        '
        'lblStepContent3
        '
        Me.lblStepContent3.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblStepContent3.ForeColor = System.Drawing.Color.White
        Me.lblStepContent3.Location = New System.Drawing.Point(14, 175)
        Me.lblStepContent3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStepContent3.Name = "lblStepContent3"
        Me.lblStepContent3.Size = New System.Drawing.Size(509, 127)
        Me.lblStepContent3.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.btnClose.CauseValidation = False
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Image = Global.SoldeLia.My.Resources.Resource.btn_close_dontNotify_Normal
        Me.btnClose.Location = New System.Drawing.Point(504, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(35, 35)
        Me.btnClose.TabIndex = 0
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "X"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.PictureBox2.Location = New System.Drawing.Point(390, 516)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(149, 1)
        Me.PictureBox2.TabIndex = 43
        Me.PictureBox2.TabStop = False
        '
        'btnGoPremium
        '
        Me.btnGoPremium.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnGoPremium.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGoPremium.ForeColor = System.Drawing.Color.White
        Me.btnGoPremium.Location = New System.Drawing.Point(67, 783)
        Me.btnGoPremium.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGoPremium.Name = "btnGoPremium"
        Me.btnGoPremium.Size = New System.Drawing.Size(408, 45)
        Me.btnGoPremium.TabIndex = 7
        Me.btnGoPremium.Text = "Renew to unbind"
        Me.btnGoPremium.UseVisualStyleBackColor = False
        '
        'pnlDgv
        '
        Me.pnlDgv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDgv.Location = New System.Drawing.Point(15, 367)
        Me.pnlDgv.Name = "pnlDgv"
        Me.pnlDgv.RoundMode = quameVik.Components.tbPanel.RoundType.None
        Me.pnlDgv.Size = New System.Drawing.Size(509, 130)
        Me.pnlDgv.TabIndex = 2
        '
        'btnUnbind
        '
        Me.btnUnbind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.btnUnbind.Enabled = False
        Me.btnUnbind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnbind.ForeColor = System.Drawing.Color.White
        Me.btnUnbind.Location = New System.Drawing.Point(67, 703)
        Me.btnUnbind.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUnbind.Name = "btnUnbind"
        Me.btnUnbind.Size = New System.Drawing.Size(408, 45)
        Me.btnUnbind.TabIndex = 4
        Me.btnUnbind.Text = "Unbind"
        Me.btnUnbind.UseVisualStyleBackColor = False
        '
        'picWarning
        '
        Me.picWarning.Image = Global.SoldeLia.My.Resources.Resource.failure
        Me.picWarning.Location = New System.Drawing.Point(69, 668)
        Me.picWarning.Name = "picWarning"
        Me.picWarning.Size = New System.Drawing.Size(20, 20)
        Me.picWarning.TabIndex = 5
        Me.picWarning.TabStop = False
        Me.picWarning.Visible = False
        '
        'lblErrInfo
        '
        Me.lblErrInfo.AutoSize = True
        Me.lblErrInfo.Color = System.Drawing.Color.White
        Me.lblErrInfo.Font = New System.Drawing.Font("Arial", 13.0!)
        Me.lblErrInfo.ForeColor = System.Drawing.Color.Red
        Me.lblErrInfo.Location = New System.Drawing.Point(85, 665)
        Me.lblErrInfo.Name = "lblErrInfo"
        Me.lblErrInfo.Size = New System.Drawing.Size(53, 21)
        Me.lblErrInfo.TabIndex = 6
        Me.lblErrInfo.Text = "Label2"
        Me.lblErrInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblErrInfo.Visible = False
        '
        'picLoading
        '
        Me.picLoading.Image = Global.SoldeLia.My.Resources.Resource.loading
        Me.picLoading.Location = New System.Drawing.Point(251, 663)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(50, 50)
        Me.picLoading.TabIndex = 8
        Me.picLoading.Visible = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblStepContent3)
        Me.pnlMain.Controls.Add(Me.lblContent)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 115)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.RoundMode = quameVik.Components.tbPanel.RoundType.None
        Me.pnlMain.Size = New System.Drawing.Size(539, 493)
        Me.pnlMain.TabIndex = 0
        '
        'frmMaxDeviceUnbind
        '
        Me.ClientSize = New System.Drawing.Size(539, 866)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.lblErrInfo)
        Me.Controls.Add(Me.picWarning)
        Me.Controls.Add(Me.btnUnbind)
        Me.Controls.Add(Me.pnlDgv)
        Me.Controls.Add(Me.btnGoPremium)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormMode = SoldeLia.SoldeLiaType.Screening
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Name = "frmMaxDeviceUnbind"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMaxDeviceUnbind"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents lblStepContent3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnGoPremium As quameVik.Components.tbButton
    Friend WithEvents pnlDgv As quameVik.Components.tbPanel
    Friend WithEvents btnUnbind As quameVik.Components.tbButton
    Friend WithEvents picWarning As System.Windows.Forms.PictureBox
    Friend WithEvents lblErrInfo As quameVik.Components.tbLabel
    Friend WithEvents picLoading As quameVik.Components.tbPictureBox
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
End Class
