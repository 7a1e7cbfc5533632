<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLollipopExtSDAuth
    Inherits SoldeLia.frmPngBase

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
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLollipopExtSDAuth))
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblTitle = New System.Windows.Forms.LinkLabel()
        Me.picStep2 = New System.Windows.Forms.PictureBox()
        Me.picStep1 = New System.Windows.Forms.PictureBox()
        Me.picLoading = New quameVik.Components.tbPictureBox()
        Me.lblErrInfo = New quameVik.Components.tbLabel()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.lblStep1 = New System.Windows.Forms.LinkLabel()
        Me.lblStep2 = New System.Windows.Forms.LinkLabel()
        Me.lblTip = New System.Windows.Forms.LinkLabel()
        Me.pnlContainer.SuspendLayout()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStep2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStep1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblErrInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.ColorBorderMouseDown = System.Drawing.Color.Transparent
        Me.pnlContainer.ColorBorderMouseOver = System.Drawing.Color.Transparent
        Me.pnlContainer.ColorBorderNormal = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.lblTip)
        Me.pnlContainer.Controls.Add(Me.lblStep2)
        Me.pnlContainer.Controls.Add(Me.lblStep1)
        Me.pnlContainer.Controls.Add(Me.picStep2)
        Me.pnlContainer.Controls.Add(Me.picStep1)
        Me.pnlContainer.Controls.Add(Me.picLoading)
        Me.pnlContainer.Controls.Add(Me.lblErrInfo)
        Me.pnlContainer.Controls.Add(Me.btnCancel)
        Me.pnlContainer.Controls.Add(Me.btnOK)
        Me.pnlContainer.Location = New System.Drawing.Point(1, 53)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(480, 305)
        Me.pnlContainer.TabIndex = 11
        '
        'btnclose
        '
        Me.btnclose.ColorFilter = Nothing
        Me.btnclose.ColorFilterActive = False
        Me.btnclose.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.btnclose.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.btnclose.ColorNormal = System.Drawing.Color.Transparent
        Me.btnclose.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resources.Btn_close_normal
        Me.btnclose.ImageDisable = Nothing
        Me.btnclose.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_close_Pressed
        Me.btnclose.ImageMouseOver = Global.SoldeLia.My.Resources.Resources.Btn_close_hover
        Me.btnclose.Location = New System.Drawing.Point(435, 0)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnclose.Size = New System.Drawing.Size(45, 45)
        Me.btnclose.TabIndex = 10
        Me.btnclose.Text = "btnclose"
        Me.btnclose.TextColor = System.Drawing.Color.Transparent
        '
        'lblTitle
        '
        Me.lblTitle.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(23, 60)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(149, 21)
        Me.lblTitle.TabIndex = 293
        Me.lblTitle.TabStop = True
        Me.lblTitle.Text = "Extended SD Authorization Guide"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        '
        'picStep2
        '
        Me.picStep2.BackColor = System.Drawing.Color.Transparent
        Me.picStep2.Image = Global.SoldeLia.My.Resources.Resources.extsd2
        Me.picStep2.Location = New System.Drawing.Point(245, 48)
        Me.picStep2.Name = "picStep2"
        Me.picStep2.Size = New System.Drawing.Size(204, 184)
        Me.picStep2.TabIndex = 304
        Me.picStep2.TabStop = False
        '
        'picStep1
        '
        Me.picStep1.BackColor = System.Drawing.Color.Transparent
        Me.picStep1.Image = Global.SoldeLia.My.Resources.Resources.extsd1
        Me.picStep1.Location = New System.Drawing.Point(31, 48)
        Me.picStep1.Name = "picStep1"
        Me.picStep1.Size = New System.Drawing.Size(204, 204)
        Me.picStep1.TabIndex = 305
        Me.picStep1.TabStop = False
        '
        'picLoading
        '
        Me.picLoading.BackColor = System.Drawing.Color.Transparent
        Me.picLoading.Image = CType(resources.GetObject("picLoading.Image"), System.Drawing.Image)
        Me.picLoading.Location = New System.Drawing.Point(221, 155)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(38, 34)
        Me.picLoading.TabIndex = 303
        Me.picLoading.TabStop = False
        '
        'lblErrInfo
        '
        Me.lblErrInfo.AutoEllipsis = True
        Me.lblErrInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblErrInfo.Font = New System.Drawing.Font("Arial", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblErrInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.lblErrInfo.Location = New System.Drawing.Point(22, 306)
        Me.lblErrInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblErrInfo.Name = "lblErrInfo"
        Me.lblErrInfo.Size = New System.Drawing.Size(452, 23)
        Me.lblErrInfo.TabIndex = 302
        '
        'btnCancel
        '
        Me.btnCancel.ColorFilter = Nothing
        Me.btnCancel.ColorFilterActive = False
        Me.btnCancel.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnCancel.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnCancel.ColorNormal = System.Drawing.Color.Transparent
        Me.btnCancel.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnCancel.Image = Global.SoldeLia.My.Resources.Resources.Btn_Normal
        Me.btnCancel.ImageDisable = Nothing
        Me.btnCancel.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_Pressed
        Me.btnCancel.ImageMouseOver = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(68, 255)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Size = New System.Drawing.Size(118, 38)
        Me.btnCancel.TabIndex = 287
        Me.btnCancel.Text = "Complete"
        Me.btnCancel.TextColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        '
        'btnOK
        '
        Me.btnOK.ColorFilter = Nothing
        Me.btnOK.ColorFilterActive = False
        Me.btnOK.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnOK.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnOK.ColorNormal = System.Drawing.Color.Transparent
        Me.btnOK.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnOK.Image = Global.SoldeLia.My.Resources.Resources.Btn_Normal
        Me.btnOK.ImageDisable = Nothing
        Me.btnOK.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_Pressed
        Me.btnOK.ImageMouseOver = Nothing
        Me.btnOK.Location = New System.Drawing.Point(68, 255)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnOK.Size = New System.Drawing.Size(118, 38)
        Me.btnOK.TabIndex = 286
        Me.btnOK.Text = "button1"
        Me.btnOK.TextColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        '
        'lblStep1
        '
        Me.lblStep1.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblStep1.Font = New System.Drawing.Font("Arial", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblStep1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblStep1.Location = New System.Drawing.Point(27, 6)
        Me.lblStep1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStep1.Name = "lblStep1"
        Me.lblStep1.Size = New System.Drawing.Size(77, 55)
        Me.lblStep1.TabIndex = 306
        Me.lblStep1.TabStop = True
        Me.lblStep1.Text = "Step 1"
        Me.lblStep1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStep1.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        '
        'lblStep2
        '
        Me.lblStep2.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblStep2.Font = New System.Drawing.Font("Arial", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblStep2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblStep2.Location = New System.Drawing.Point(240, 6)
        Me.lblStep2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStep2.Name = "lblStep2"
        Me.lblStep2.Size = New System.Drawing.Size(77, 55)
        Me.lblStep2.TabIndex = 307
        Me.lblStep2.TabStop = True
        Me.lblStep2.Text = "Step 2"
        Me.lblStep2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStep2.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        '
        'lblTip
        '
        Me.lblTip.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblTip.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTip.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblTip.Location = New System.Drawing.Point(20, 224)
        Me.lblTip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(444, 61)
        Me.lblTip.TabIndex = 308
        Me.lblTip.TabStop = True
        Me.lblTip.Text = "Tip:Don't leave this page."
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTip.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        '
        'frmLollipopExtSDAuth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(482, 421)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLollipopExtSDAuth"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStep2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStep1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblErrInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents picStep2 As System.Windows.Forms.PictureBox
    Friend WithEvents picStep1 As System.Windows.Forms.PictureBox
    Friend WithEvents picLoading As quameVik.Components.tbPictureBox
    Friend WithEvents lblErrInfo As quameVik.Components.tbLabel
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents lblStep1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStep2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTip As System.Windows.Forms.LinkLabel
End Class
