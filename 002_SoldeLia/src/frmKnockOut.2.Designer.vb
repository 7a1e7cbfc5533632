<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKnockOut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKnockOut))
        Me.lnkMsg = New System.Windows.Forms.LinkLabel()
        Me.picAirdroid = New quameVik.Components.tbPictureBox()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnmini = New quameVik.Components.tbButton()
        Me.btnclose = New quameVik.Components.tbButton()
        CType(Me.picAirdroid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lnkMsg
        '
        Me.lnkMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkMsg.BackColor = System.Drawing.Color.Transparent
        Me.lnkMsg.Font = New System.Drawing.Font("Microsoft YaHei UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lnkMsg.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkMsg.LinkColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.lnkMsg.Location = New System.Drawing.Point(27, 46)
        Me.lnkMsg.Name = "lnkMsg"
        Me.lnkMsg.Size = New System.Drawing.Size(390, 126)
        Me.lnkMsg.TabIndex = 0
        Me.lnkMsg.TabStop = True
        Me.lnkMsg.Text = "LinkLabel1"
        Me.lnkMsg.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'picAirdroid
        '
        Me.picAirdroid.AllowDrop = true
        Me.picAirdroid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picAirdroid.BackColor = System.Drawing.Color.Transparent
        Me.picAirdroid.Location = New System.Drawing.Point(186, 48)
        Me.picAirdroid.Name = "picAirdroid"
        Me.picAirdroid.Size = New System.Drawing.Size(31, 31)
        Me.picAirdroid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picAirdroid.TabIndex = 1
        Me.picAirdroid.TabStop = false
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BtnFore = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnOK.BtnForeDown = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btnOK.BtnForeOver = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnOK.BtnShape = quameVik.Components.eBtnShape.Rectangle
        Me.btnOK.EFontSize = 10
        Me.btnOK.EnabledCanDrag = false
        Me.btnOK.EraseColor = System.Drawing.Color.White
        Me.btnOK.ESelected = false
        Me.btnOK.FillColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnOK.FillColorDown = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btnOK.FillColorOver = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnOK.IsPngForm = false
        Me.btnOK.Location = New System.Drawing.Point(240, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.ResizeRedraw = true
        Me.btnOK.Round = 4
        Me.btnOK.Size = New System.Drawing.Size(77, 27)
        Me.btnOK.TabIndex = 2
        Me.btnOK.TabStop = false
        Me.btnOK.TBackColor = System.Drawing.Color.Transparent
        Me.btnOK.TBorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnOK.TForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOK.TForeColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOK.TForeColorOver = CType(resources.GetObject("btnOK.TForeColorOver"),System.Drawing.Color)
        Me.btnOK.UseEClose = false
        Me.btnOK.UseEDrag = false
        Me.btnOK.UseEMinMax = false
        Me.btnOK.UseEOutSide = false
        Me.btnOK.UseImage = false
        Me.btnOK.UseMouseWheel = false
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BtnFore = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnCancel.BtnForeDown = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btnCancel.BtnForeOver = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnCancel.BtnShape = quameVik.Components.eBtnShape.Rectangle
        Me.btnCancel.EFontSize = 10
        Me.btnCancel.EnabledCanDrag = false
        Me.btnCancel.EraseColor = System.Drawing.Color.White
        Me.btnCancel.ESelected = false
        Me.btnCancel.FillColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnCancel.FillColorDown = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btnCancel.FillColorOver = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnCancel.IsPngForm = false
        Me.btnCancel.Location = New System.Drawing.Point(327, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.ResizeRedraw = true
        Me.btnCancel.Round = 4
        Me.btnCancel.Size = New System.Drawing.Size(77, 27)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.TabStop = false
        Me.btnCancel.TBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.TBorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.btnCancel.TForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCancel.TForeColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCancel.TForeColorOver = CType(resources.GetObject("btnCancel.TForeColorOver"),System.Drawing.Color)
        Me.btnCancel.UseEClose = false
        Me.btnCancel.UseEDrag = false
        Me.btnCancel.UseEMinMax = false
        Me.btnCancel.UseEOutSide = false
        Me.btnCancel.UseImage = false
        Me.btnCancel.UseMouseWheel = false
        '
        'btnmini
        '
        Me.btnmini.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnmini.BackColor = System.Drawing.Color.Transparent
        Me.btnmini.BtnFore = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnmini.BtnForeDown = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnmini.BtnForeOver = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.btnmini.BtnShape = quameVik.Components.eBtnShape.ControlBox
        Me.btnmini.EFontSize = 11
        Me.btnmini.EnabledCanDrag = false
        Me.btnmini.EraseColor = System.Drawing.Color.White
        Me.btnmini.ESelected = false
        Me.btnmini.FillColor = System.Drawing.Color.Transparent
        Me.btnmini.FillColorDown = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnmini.FillColorOver = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnmini.IsPngForm = false
        Me.btnmini.Location = New System.Drawing.Point(350, 1)
        Me.btnmini.Name = "btnmini"
        Me.btnmini.ResizeRedraw = true
        Me.btnmini.Round = 0
        Me.btnmini.Size = New System.Drawing.Size(34, 32)
        Me.btnmini.TabIndex = 4
        Me.btnmini.TabStop = false
        Me.btnmini.TBackColor = System.Drawing.Color.Transparent
        Me.btnmini.TBorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnmini.TForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnmini.TForeColorDown = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnmini.TForeColorOver = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnmini.UseEClose = false
        Me.btnmini.UseEDrag = true
        Me.btnmini.UseEMinMax = false
        Me.btnmini.UseEOutSide = true
        Me.btnmini.UseImage = true
        Me.btnmini.UseMouseWheel = true
        '
        'btnclose
        '
        Me.btnclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.BtnFore = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnclose.BtnForeDown = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.btnclose.BtnForeOver = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.btnclose.BtnShape = quameVik.Components.eBtnShape.ControlBox
        Me.btnclose.EFontSize = 11
        Me.btnclose.EnabledCanDrag = false
        Me.btnclose.EraseColor = System.Drawing.Color.White
        Me.btnclose.ESelected = false
        Me.btnclose.FillColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.btnclose.FillColorDown = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnclose.FillColorOver = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.btnclose.IsPngForm = false
        Me.btnclose.Location = New System.Drawing.Point(389, 1)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.ResizeRedraw = true
        Me.btnclose.Round = 0
        Me.btnclose.Size = New System.Drawing.Size(34, 32)
        Me.btnclose.TabIndex = 5
        Me.btnclose.TabStop = false
        Me.btnclose.TBackColor = System.Drawing.Color.Transparent
        Me.btnclose.TBorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnclose.TForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnclose.TForeColorDown = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnclose.TForeColorOver = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnclose.UseEClose = false
        Me.btnclose.UseEDrag = true
        Me.btnclose.UseEMinMax = false
        Me.btnclose.UseEOutSide = true
        Me.btnclose.UseImage = true
        Me.btnclose.UseMouseWheel = true
        '
        'frmKnockOut
        '
        Me.AllowDrop = true
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(423, 160)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnmini)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.picAirdroid)
        Me.Controls.Add(Me.lnkMsg)
        Me.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmKnockOut"
        Me.Tag = "65543"
        Me.Text = "frmKnockOut"
        CType(Me.picAirdroid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents picAirdroid As quameVik.Components.tbPictureBox
End Class
