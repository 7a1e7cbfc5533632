<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerifyEmail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerifyEmail))
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.picAirdroid = New quameVik.Components.tbPictureBox()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.lblAddFriend = New System.Windows.Forms.LinkLabel()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblErrInfo = New quameVik.Components.tbLabel()
        Me.picLoading = New quameVik.Components.tbPictureBox()
        CType(Me.picAirdroid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblErrInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblErrInfo)
        Me.pnlMain.Controls.Add(Me.btnOK)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnclose)
        Me.pnlMain.Controls.Add(Me.picLoading)
        Me.pnlMain.Controls.Add(Me.lblAddFriend)
        Me.pnlMain.Controls.Add(Me.picAirdroid)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Name = "pnlMain"
        '
        'picAirdroid
        '
        Me.picAirdroid.BackColor = System.Drawing.Color.Transparent
        Me.picAirdroid.Location = New System.Drawing.Point(45, 55)
        Me.picAirdroid.Name = "picAirdroid"
        Me.picAirdroid.Size = New System.Drawing.Size(129, 103)
        Me.picAirdroid.TabIndex = 12
        Me.picAirdroid.TabStop = False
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
        Me.btnCancel.Location = New System.Drawing.Point(217, 214)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Size = New System.Drawing.Size(118, 38)
        Me.btnCancel.TabIndex = 287
        Me.btnCancel.Text = "OK"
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
        Me.btnOK.Location = New System.Drawing.Point(217, 214)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnOK.Size = New System.Drawing.Size(118, 38)
        Me.btnOK.TabIndex = 286
        Me.btnOK.Text = "Verify"
        Me.btnOK.TextColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        '
        'lblAddFriend
        '
        Me.lblAddFriend.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblAddFriend.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblAddFriend.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblAddFriend.Location = New System.Drawing.Point(217, 166)
        Me.lblAddFriend.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAddFriend.Name = "lblAddFriend"
        Me.lblAddFriend.Size = New System.Drawing.Size(149, 21)
        Me.lblAddFriend.TabIndex = 290
        Me.lblAddFriend.TabStop = True
        Me.lblAddFriend.Text = "Verify the AirDroid?"
        Me.lblAddFriend.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAddFriend.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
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
        Me.btnclose.Location = New System.Drawing.Point(355, 0)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnclose.Size = New System.Drawing.Size(45, 45)
        Me.btnclose.TabIndex = 289
        Me.btnclose.Text = "btnclose"
        Me.btnclose.TextColor = System.Drawing.Color.Transparent
        '
        'lblErrInfo
        '
        Me.lblErrInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblErrInfo.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lblErrInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.lblErrInfo.Location = New System.Drawing.Point(217, 113)
        Me.lblErrInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblErrInfo.Name = "lblErrInfo"
        Me.lblErrInfo.Size = New System.Drawing.Size(294, 45)
        Me.lblErrInfo.TabIndex = 291
        Me.lblErrInfo.Text = "You have not verified the email address, your friend will not receive any email n" &
    "otifications about AirDroid shares."
        '
        'picLoading
        '
        Me.picLoading.BackColor = System.Drawing.Color.Transparent
        Me.picLoading.Image = CType(resources.GetObject("picLoading.Image"), System.Drawing.Image)
        Me.picLoading.Location = New System.Drawing.Point(217, 216)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(34, 35)
        Me.picLoading.TabIndex = 288
        Me.picLoading.TabStop = False
        '
        'frmVerifyEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmVerifyEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.picAirdroid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblErrInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents picAirdroid As quameVik.Components.tbPictureBox
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents lblAddFriend As System.Windows.Forms.LinkLabel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblErrInfo As quameVik.Components.tbLabel
    Friend WithEvents picLoading As quameVik.Components.tbPictureBox
End Class
