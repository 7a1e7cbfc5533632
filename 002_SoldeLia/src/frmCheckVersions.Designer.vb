<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckVersions
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDiscussion = New System.Windows.Forms.LinkLabel()
        Me.picTwoDimensionCode = New System.Windows.Forms.PictureBox()
        Me.lblTwoDimensionCode = New System.Windows.Forms.Label()
        Me.lblGooglePlayDownload = New System.Windows.Forms.Label()
        Me.btnGooglePlay = New quameVik.Components.tbButton()
        Me.lblSkip = New System.Windows.Forms.LinkLabel()
        Me.pnlGooglePlay = New System.Windows.Forms.Panel()
        Me.pnlUpdatePC = New System.Windows.Forms.Panel()
        Me.lblDownloadPC = New System.Windows.Forms.LinkLabel()
        Me.picDownloadPC = New System.Windows.Forms.PictureBox()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.pnlChina = New System.Windows.Forms.Panel()
        Me.picChinaTwoDimensionCode = New System.Windows.Forms.PictureBox()
        Me.lblChinaTwoDimensionCode = New System.Windows.Forms.Label()
        Me.pnlGooglePlayBeta = New System.Windows.Forms.Panel()
        Me.picAddBetaTwoDimensionCode = New System.Windows.Forms.PictureBox()
        Me.lblAddBeta = New System.Windows.Forms.LinkLabel()
        Me.lblChinaDownLoadToAndroid = New System.Windows.Forms.LinkLabel()
        Me.picChinaDownLoadToAndroid = New System.Windows.Forms.PictureBox()
        Me.picAddBetaDownLoadToAndroid = New System.Windows.Forms.PictureBox()
        Me.lblAddBetaDownLoadToAndroid = New System.Windows.Forms.LinkLabel()
        CType(Me.picTwoDimensionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGooglePlay.SuspendLayout()
        Me.pnlUpdatePC.SuspendLayout()
        CType(Me.picDownloadPC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChina.SuspendLayout()
        CType(Me.picChinaTwoDimensionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGooglePlayBeta.SuspendLayout()
        CType(Me.picAddBetaTwoDimensionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChinaDownLoadToAndroid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddBetaDownLoadToAndroid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft YaHei UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(23, 129)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(289, 59)
        Me.lblTitle.TabIndex = 34
        Me.lblTitle.Text = "AirMore Android has new version! (请更新至新版本,否则亦可继续使用!)"
        '
        'lblDiscussion
        '
        Me.lblDiscussion.AutoSize = True
        Me.lblDiscussion.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscussion.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDiscussion.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblDiscussion.Location = New System.Drawing.Point(24, 287)
        Me.lblDiscussion.Name = "lblDiscussion"
        Me.lblDiscussion.Size = New System.Drawing.Size(67, 17)
        Me.lblDiscussion.TabIndex = 36
        Me.lblDiscussion.TabStop = True
        Me.lblDiscussion.Text = "更新建议"
        '
        'picTwoDimensionCode
        '
        Me.picTwoDimensionCode.BackColor = System.Drawing.Color.Transparent
        Me.picTwoDimensionCode.Location = New System.Drawing.Point(451, 106)
        Me.picTwoDimensionCode.Name = "picTwoDimensionCode"
        Me.picTwoDimensionCode.Size = New System.Drawing.Size(100, 100)
        Me.picTwoDimensionCode.TabIndex = 37
        Me.picTwoDimensionCode.TabStop = False
        '
        'lblTwoDimensionCode
        '
        Me.lblTwoDimensionCode.BackColor = System.Drawing.Color.Transparent
        Me.lblTwoDimensionCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblTwoDimensionCode.Location = New System.Drawing.Point(451, 223)
        Me.lblTwoDimensionCode.Name = "lblTwoDimensionCode"
        Me.lblTwoDimensionCode.Size = New System.Drawing.Size(117, 47)
        Me.lblTwoDimensionCode.TabIndex = 38
        Me.lblTwoDimensionCode.Text = "手机扫一扫即可跳转至Google Play"
        Me.lblTwoDimensionCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGooglePlayDownload
        '
        Me.lblGooglePlayDownload.BackColor = System.Drawing.Color.Transparent
        Me.lblGooglePlayDownload.ForeColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblGooglePlayDownload.Location = New System.Drawing.Point(451, 79)
        Me.lblGooglePlayDownload.Name = "lblGooglePlayDownload"
        Me.lblGooglePlayDownload.Size = New System.Drawing.Size(117, 20)
        Me.lblGooglePlayDownload.TabIndex = 39
        Me.lblGooglePlayDownload.Text = "Google Play Download"
        '
        'btnGooglePlay
        '
        Me.btnGooglePlay.BackColor = System.Drawing.Color.Transparent
        Me.btnGooglePlay.HoverImage = Global.SoldeLia.My.Resources.ImageResource1.googleplay_hover
        Me.btnGooglePlay.Image = Global.SoldeLia.My.Resources.ImageResource1.googleplay
        Me.btnGooglePlay.Location = New System.Drawing.Point(451, 33)
        Me.btnGooglePlay.Name = "btnGooglePlay"
        Me.btnGooglePlay.Size = New System.Drawing.Size(104, 25)
        Me.btnGooglePlay.TabIndex = 40
        Me.btnGooglePlay.Text = "tbButton1"
        '
        'lblSkip
        '
        Me.lblSkip.BackColor = System.Drawing.Color.Transparent
        Me.lblSkip.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblSkip.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSkip.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblSkip.Location = New System.Drawing.Point(451, 5)
        Me.lblSkip.Name = "lblSkip"
        Me.lblSkip.Size = New System.Drawing.Size(67, 17)
        Me.lblSkip.TabIndex = 46
        Me.lblSkip.TabStop = True
        Me.lblSkip.Text = "跳过此步骤"
        '
        'pnlGooglePlay
        '
        Me.pnlGooglePlay.BackColor = System.Drawing.Color.Transparent
        Me.pnlGooglePlay.BackgroundImage = Global.SoldeLia.My.Resources.ImageResource1.bg_update_googleplay
        Me.pnlGooglePlay.Controls.Add(Me.btnGooglePlay)
        Me.pnlGooglePlay.Controls.Add(Me.lblGooglePlayDownload)
        Me.pnlGooglePlay.Controls.Add(Me.lblTwoDimensionCode)
        Me.pnlGooglePlay.Controls.Add(Me.picTwoDimensionCode)
        Me.pnlGooglePlay.Location = New System.Drawing.Point(0, 393)
        Me.pnlGooglePlay.Name = "pnlGooglePlay"
        Me.pnlGooglePlay.Size = New System.Drawing.Size(600, 251)
        Me.pnlGooglePlay.TabIndex = 47
        '
        'pnlUpdatePC
        '
        Me.pnlUpdatePC.BackColor = System.Drawing.Color.Transparent
        Me.pnlUpdatePC.BackgroundImage = Global.SoldeLia.My.Resources.ImageResource1.bg_update_pc
        Me.pnlUpdatePC.Controls.Add(Me.lblDownloadPC)
        Me.pnlUpdatePC.Controls.Add(Me.picDownloadPC)
        Me.pnlUpdatePC.Location = New System.Drawing.Point(0, 0)
        Me.pnlUpdatePC.Name = "pnlUpdatePC"
        Me.pnlUpdatePC.Size = New System.Drawing.Size(600, 251)
        Me.pnlUpdatePC.TabIndex = 48
        '
        'lblDownloadPC
        '
        Me.lblDownloadPC.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadPC.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblDownloadPC.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblDownloadPC.Location = New System.Drawing.Point(-1, 225)
        Me.lblDownloadPC.Name = "lblDownloadPC"
        Me.lblDownloadPC.Size = New System.Drawing.Size(600, 25)
        Me.lblDownloadPC.TabIndex = 1
        Me.lblDownloadPC.TabStop = True
        Me.lblDownloadPC.Text = "(立即下载)"
        Me.lblDownloadPC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picDownloadPC
        '
        Me.picDownloadPC.BackColor = System.Drawing.Color.Transparent
        Me.picDownloadPC.Location = New System.Drawing.Point(24, 116)
        Me.picDownloadPC.Name = "picDownloadPC"
        Me.picDownloadPC.Size = New System.Drawing.Size(100, 100)
        Me.picDownloadPC.TabIndex = 0
        Me.picDownloadPC.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Image = Global.SoldeLia.My.Resources.ImageResource1.close_popup_update_page
        Me.btnClose.Location = New System.Drawing.Point(561, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(33, 33)
        Me.btnClose.TabIndex = 49
        Me.btnClose.Text = "tbButton1"
        '
        'pnlChina
        '
        Me.pnlChina.BackColor = System.Drawing.Color.Transparent
        Me.pnlChina.BackgroundImage = Global.SoldeLia.My.Resources.ImageResource1.bg_update_china
        Me.pnlChina.Controls.Add(Me.picChinaTwoDimensionCode)
        Me.pnlChina.Controls.Add(Me.lblChinaTwoDimensionCode)
        Me.pnlChina.Location = New System.Drawing.Point(0, 0)
        Me.pnlChina.Name = "pnlChina"
        Me.pnlChina.Size = New System.Drawing.Size(600, 251)
        Me.pnlChina.TabIndex = 50
        '
        'picChinaTwoDimensionCode
        '
        Me.picChinaTwoDimensionCode.BackColor = System.Drawing.Color.Transparent
        Me.picChinaTwoDimensionCode.Location = New System.Drawing.Point(455, 88)
        Me.picChinaTwoDimensionCode.Name = "picChinaTwoDimensionCode"
        Me.picChinaTwoDimensionCode.Size = New System.Drawing.Size(100, 100)
        Me.picChinaTwoDimensionCode.TabIndex = 39
        Me.picChinaTwoDimensionCode.TabStop = False
        '
        'lblChinaTwoDimensionCode
        '
        Me.lblChinaTwoDimensionCode.BackColor = System.Drawing.Color.Transparent
        Me.lblChinaTwoDimensionCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblChinaTwoDimensionCode.Location = New System.Drawing.Point(455, 198)
        Me.lblChinaTwoDimensionCode.Name = "lblChinaTwoDimensionCode"
        Me.lblChinaTwoDimensionCode.Size = New System.Drawing.Size(117, 17)
        Me.lblChinaTwoDimensionCode.TabIndex = 41
        Me.lblChinaTwoDimensionCode.Text = "扫一扫,下载AirDroid"
        Me.lblChinaTwoDimensionCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlGooglePlayBeta
        '
        Me.pnlGooglePlayBeta.BackColor = System.Drawing.Color.Transparent
        Me.pnlGooglePlayBeta.Controls.Add(Me.picAddBetaTwoDimensionCode)
        Me.pnlGooglePlayBeta.Controls.Add(Me.lblAddBeta)
        Me.pnlGooglePlayBeta.Location = New System.Drawing.Point(0, 161)
        Me.pnlGooglePlayBeta.Name = "pnlGooglePlayBeta"
        Me.pnlGooglePlayBeta.Size = New System.Drawing.Size(451, 25)
        Me.pnlGooglePlayBeta.TabIndex = 51
        '
        'picAddBetaTwoDimensionCode
        '
        Me.picAddBetaTwoDimensionCode.BackColor = System.Drawing.Color.Transparent
        Me.picAddBetaTwoDimensionCode.Location = New System.Drawing.Point(24, 2)
        Me.picAddBetaTwoDimensionCode.Name = "picAddBetaTwoDimensionCode"
        Me.picAddBetaTwoDimensionCode.Size = New System.Drawing.Size(100, 100)
        Me.picAddBetaTwoDimensionCode.TabIndex = 38
        Me.picAddBetaTwoDimensionCode.TabStop = False
        '
        'lblAddBeta
        '
        Me.lblAddBeta.AutoSize = True
        Me.lblAddBeta.BackColor = System.Drawing.Color.Transparent
        Me.lblAddBeta.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAddBeta.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblAddBeta.Location = New System.Drawing.Point(124, 56)
        Me.lblAddBeta.Name = "lblAddBeta"
        Me.lblAddBeta.Size = New System.Drawing.Size(83, 17)
        Me.lblAddBeta.TabIndex = 43
        Me.lblAddBeta.TabStop = True
        Me.lblAddBeta.Text = "加入Beta测试"
        Me.lblAddBeta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblChinaDownLoadToAndroid
        '
        Me.lblChinaDownLoadToAndroid.AutoSize = True
        Me.lblChinaDownLoadToAndroid.BackColor = System.Drawing.Color.Transparent
        Me.lblChinaDownLoadToAndroid.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblChinaDownLoadToAndroid.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblChinaDownLoadToAndroid.Location = New System.Drawing.Point(124, 93)
        Me.lblChinaDownLoadToAndroid.Name = "lblChinaDownLoadToAndroid"
        Me.lblChinaDownLoadToAndroid.Size = New System.Drawing.Size(95, 17)
        Me.lblChinaDownLoadToAndroid.TabIndex = 44
        Me.lblChinaDownLoadToAndroid.TabStop = True
        Me.lblChinaDownLoadToAndroid.Text = "下载到手机"
        '
        'picChinaDownLoadToAndroid
        '
        Me.picChinaDownLoadToAndroid.BackColor = System.Drawing.Color.Transparent
        Me.picChinaDownLoadToAndroid.Location = New System.Drawing.Point(24, 119)
        Me.picChinaDownLoadToAndroid.Name = "picChinaDownLoadToAndroid"
        Me.picChinaDownLoadToAndroid.Size = New System.Drawing.Size(100, 100)
        Me.picChinaDownLoadToAndroid.TabIndex = 0
        Me.picChinaDownLoadToAndroid.TabStop = False
        '
        'picAddBetaDownLoadToAndroid
        '
        Me.picAddBetaDownLoadToAndroid.BackColor = System.Drawing.Color.Transparent
        Me.picAddBetaDownLoadToAndroid.Location = New System.Drawing.Point(24, 0)
        Me.picAddBetaDownLoadToAndroid.Name = "picAddBetaDownLoadToAndroid"
        Me.picAddBetaDownLoadToAndroid.Size = New System.Drawing.Size(100, 100)
        Me.picAddBetaDownLoadToAndroid.TabIndex = 11
        Me.picAddBetaDownLoadToAndroid.TabStop = False
        '
        'lblAddBetaDownLoadToAndroid
        '
        Me.lblAddBetaDownLoadToAndroid.AutoSize = True
        Me.lblAddBetaDownLoadToAndroid.BackColor = System.Drawing.Color.Transparent
        Me.lblAddBetaDownLoadToAndroid.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAddBetaDownLoadToAndroid.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.lblAddBetaDownLoadToAndroid.Location = New System.Drawing.Point(124, 34)
        Me.lblAddBetaDownLoadToAndroid.Name = "lblAddBetaDownLoadToAndroid"
        Me.lblAddBetaDownLoadToAndroid.Size = New System.Drawing.Size(95, 17)
        Me.lblAddBetaDownLoadToAndroid.TabIndex = 42
        Me.lblAddBetaDownLoadToAndroid.TabStop = True
        Me.lblAddBetaDownLoadToAndroid.Text = "下载到手机"
        '
        'frmCheckVersions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 645)
        Me.Controls.Add(Me.pnlUpdatePC)
        Me.Controls.Add(Me.pnlGooglePlayBeta)
        Me.Controls.Add(Me.lblChinaDownLoadToAndroid)
        Me.Controls.Add(Me.lblAddBetaDownLoadToAndroid)
        Me.Controls.Add(Me.picAddBetaDownLoadToAndroid)
        Me.Controls.Add(Me.picChinaDownLoadToAndroid)
        Me.Controls.Add(Me.pnlChina)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblSkip)
        Me.Controls.Add(Me.pnlGooglePlay)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDiscussion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCheckVersions"
        CType(Me.picTwoDimensionCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGooglePlay.ResumeLayout(False)
        Me.pnlUpdatePC.ResumeLayout(False)
        CType(Me.picDownloadPC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChina.ResumeLayout(False)
        CType(Me.picChinaTwoDimensionCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGooglePlayBeta.ResumeLayout(False)
        Me.pnlGooglePlayBeta.PerformLayout()
        CType(Me.picAddBetaTwoDimensionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChinaDownLoadToAndroid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddBetaDownLoadToAndroid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDiscussion As System.Windows.Forms.LinkLabel
    Friend WithEvents picTwoDimensionCode As System.Windows.Forms.PictureBox
    Friend WithEvents lblTwoDimensionCode As System.Windows.Forms.Label
    Friend WithEvents lblGooglePlayDownload As System.Windows.Forms.Label
    Friend WithEvents btnGooglePlay As quameVik.Components.tbButton
    Friend WithEvents lblSkip As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlGooglePlay As System.Windows.Forms.Panel
    Friend WithEvents pnlUpdatePC As System.Windows.Forms.Panel
    Friend WithEvents lblDownloadPC As System.Windows.Forms.LinkLabel
    Friend WithEvents picDownloadPC As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents pnlChina As System.Windows.Forms.Panel
    Friend WithEvents picChinaTwoDimensionCode As System.Windows.Forms.PictureBox
    Friend WithEvents lblChinaTwoDimensionCode As System.Windows.Forms.Label
    Friend WithEvents pnlGooglePlayBeta As System.Windows.Forms.Panel
    Friend WithEvents picAddBetaTwoDimensionCode As System.Windows.Forms.PictureBox
    Friend WithEvents lblAddBeta As System.Windows.Forms.LinkLabel
    Friend WithEvents lblChinaDownLoadToAndroid As System.Windows.Forms.LinkLabel
    Friend WithEvents picChinaDownLoadToAndroid As System.Windows.Forms.PictureBox
    Friend WithEvents picAddBetaDownLoadToAndroid As System.Windows.Forms.PictureBox
    Friend WithEvents lblAddBetaDownLoadToAndroid As System.Windows.Forms.LinkLabel
End Class
