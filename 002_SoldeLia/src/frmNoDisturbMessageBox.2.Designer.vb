<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoDisturbMessageBox
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picAppIcon = New System.Windows.Forms.PictureBox()
        Me.lblAppName = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.txtTitle = New System.Windows.Forms.Label()
        CType(Me.picAppIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'picAppIcon
        '
        Me.picAppIcon.Location = New System.Drawing.Point(25, 23)
        Me.picAppIcon.Name = "picAppIcon"
        Me.picAppIcon.Size = New System.Drawing.Size(28, 28)
        Me.picAppIcon.TabIndex = 3
        Me.picAppIcon.TabStop = False
        '
        'lblAppName
        '
        Me.lblAppName.Location = New System.Drawing.Point(66, 10)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(225, 53)
        Me.lblAppName.TabIndex = 4
        Me.lblAppName.Text = "App name"
        Me.lblAppName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(23, 63)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(318, 86)
        Me.lblMessage.TabIndex = 5
        Me.lblMessage.Text = "Message :"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(37, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Radius = New quameVik.Components.dRadius(CType(4, Short), CType(4, Short), CType(4, Short), CType(4, Short))
        Me.btnCancel.Size = New System.Drawing.Size(117, 33)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(200, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Radius = New quameVik.Components.dRadius(CType(4, Short), CType(4, Short), CType(4, Short), CType(4, Short))
        Me.btnOK.Size = New System.Drawing.Size(117, 33)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "GO"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Controls.Add(Me.txtTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(365, 41)
        Me.pnlTop.TabIndex = 9
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnClose.DRadius = False
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(-1, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Radius = New quameVik.Components.dRadius(CType(0, Short), CType(0, Short), CType(0, Short), CType(4, Short))
        Me.btnClose.Size = New System.Drawing.Size(42, 41)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "ª"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTitle
        '
        Me.txtTitle.BackColor = System.Drawing.Color.Transparent
        Me.txtTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTitle.Location = New System.Drawing.Point(12, 12)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(329, 23)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = "Disable Interruptions Alert"
        Me.txtTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmNoDisturbMessageBox
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BorderColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(365, 234)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblAppName)
        Me.Controls.Add(Me.picAppIcon)
        Me.Name = "frmNoDisturbMessageBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Message"
        CType(Me.picAppIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
