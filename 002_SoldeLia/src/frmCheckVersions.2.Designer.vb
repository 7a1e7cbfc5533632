<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckVersions
    Inherits SoldeLia.frmPngBase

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

    'Requerido por el Diseñador de Windows Forms

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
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
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(216, 52)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(191, 37)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "lblTitle（标题）"
        '
        'lblDiscussion
        '
        Me.lblDiscussion.AutoSize = True
        Me.lblDiscussion.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular)
        Me.lblDiscussion.Location = New System.Drawing.Point(216, 159)
        Me.lblDiscussion.Name = "lblDiscussion"
        Me.lblDiscussion.Size = New System.Drawing.Size(329, 31)
        Me.lblDiscussion.TabIndex = 1
        Me.lblDiscussion.TabStop = True
        Me.lblDiscussion.Text = "lblDiscussion（讨论组）"
        '
        'picTwoDimensionCode
        '
        Me.picTwoDimensionCode.Location = New System.Drawing.Point(374, 74)
        Me.picTwoDimensionCode.Name = "picTwoDimensionCode"
        Me.picTwoDimensionCode.Size = New System.Drawing.Size(210, 210)
        Me.picTwoDimensionCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picTwoDimensionCode.TabIndex = 2
        Me.picTwoDimensionCode.TabStop = False
        '
        'lblTwoDimensionCode
        '
        Me.lblTwoDimensionCode.AutoSize = True
        Me.lblTwoDimensionCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular)
        Me.lblTwoDimensionCode.Location = New System.Drawing.Point(75, 240)
        Me.lblTwoDimensionCode.Name = "lblTwoDimensionCode"
        Me.lblTwoDimensionCode.Size = New System.Drawing.Size(200, 124)
        Me.lblTwoDimensionCode.TabIndex = 3
        Me.lblTwoDimensionCode.Text = "lblTwoDimensionCode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（二维码" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "换行）"
        Me.lblTwoDimensionCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGooglePlayDownload
        '
        Me.lblGooglePlayDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular)
        Me.lblGooglePlayDownload.Location = New System.Drawing.Point(53, 18)
        Me.lblGooglePlayDownload.Name = "lblGooglePlayDownload"
        Me.lblGooglePlayDownload.Size = New System.Drawing.Size(271, 139)
        Me.lblGooglePlayDownload.TabIndex = 4
        Me.lblGooglePlayDownload.Text = "lblGooglePlayDownload（google商店下载手机版）"
        Me.lblGooglePlayDownload.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGooglePlay
        '
        Me.btnGooglePlay.BackColor = System.Drawing.Color.Transparent
        Me.btnGooglePlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.btnGooglePlay.ForeColor = System.Drawing.Color.White
        Me.btnGooglePlay.GrowingSpeed = 24
        Me.btnGooglePlay.Location = New System.Drawing.Point(70, 242)
        Me.btnGooglePlay.Name = "btnGooglePlay"
        Me.btnGooglePlay.Size = New System.Drawing.Size(212, 56)
        Me.btnGooglePlay.TabIndex = 9
        Me.btnGooglePlay.Text = "btnGooglePlay"
        Me.btnGooglePlay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSkip
        '
        Me.lblSkip.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblSkip.AutoSize = True
        Me.lblSkip.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular)
        Me.lblSkip.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblSkip.LinkColor = System.Drawing.Color.Black
        Me.lblSkip.Location = New System.Drawing.Point(339, 489)
        Me.lblSkip.Name = "lblSkip"
        Me.lblSkip.Size = New System.Drawing.Size(111, 31)
        Me.lblSkip.TabIndex = 11
        Me.lblSkip.TabStop = True
        Me.lblSkip.Text = "lblSkip（跳过）"
        '
        'pnlGooglePlay
        '
        Me.pnlGooglePlay.Controls.Add(Me.lblGooglePlayDownload)
        Me.pnlGooglePlay.Controls.Add(Me.btnGooglePlay)
        Me.pnlGooglePlay.Location = New System.Drawing.Point(13, 266)
        Me.pnlGooglePlay.Name = "pnlGooglePlay"
        Me.pnlGooglePlay.Size = New System.Drawing.Size(371, 200)
        Me.pnlGooglePlay.TabIndex = 12
        '
        'pnlUpdatePC
        '
        Me.pnlUpdatePC.Controls.Add(Me.lblDownloadPC)
        Me.pnlUpdatePC.Controls.Add(Me.picDownloadPC)
        Me.pnlUpdatePC.Location = New System.Drawing.Point(438, 266)
        Me.pnlUpdatePC.Name = "pnlUpdatePC"
        Me.pnlUpdatePC.Size = New System.Drawing.Size(255, 200)
        Me.pnlUpdatePC.TabIndex = 13
        '
        'lblDownloadPC
        '
        Me.lblDownloadPC.AutoSize = True
        Me.lblDownloadPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular)
        Me.lblDownloadPC.Location = New System.Drawing.Point(68, 141)
        Me.lblDownloadPC.Name = "lblDownloadPC"
        Me.lblDownloadPC.Size = New System.Drawing.Size(121, 31)
        Me.lblDownloadPC.TabIndex = 6
        Me.lblDownloadPC.TabStop = True
        Me.lblDownloadPC.Text = "立刻更新PC端"
        '
        'picDownloadPC
        '
        Me.picDownloadPC.Location = New System.Drawing.Point(34, 10)
        Me.picDownloadPC.Name = "picDownloadPC"
        Me.picDownloadPC.Size = New System.Drawing.Size(203, 128)
        Me.picDownloadPC.TabIndex = 5
        Me.picDownloadPC.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.GrowingSpeed = 24
        Me.btnClose.Location = New System.Drawing.Point(287, 485)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(219, 48)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Cancel（取消）"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlChina
        '
        Me.pnlChina.Controls.Add(Me.picChinaTwoDimensionCode)
        Me.pnlChina.Controls.Add(Me.lblChinaTwoDimensionCode)
        Me.pnlChina.Location = New System.Drawing.Point(13, 266)
        Me.pnlChina.Name = "pnlChina"
        Me.pnlChina.Size = New System.Drawing.Size(371, 200)
        Me.pnlChina.TabIndex = 14
        Me.pnlChina.Visible = False
        '
        'picChinaTwoDimensionCode
        '
        Me.picChinaTwoDimensionCode.Location = New System.Drawing.Point(244, 10)
        Me.picChinaTwoDimensionCode.Name = "picChinaTwoDimensionCode"
        Me.picChinaTwoDimensionCode.Size = New System.Drawing.Size(102, 102)
        Me.picChinaTwoDimensionCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picChinaTwoDimensionCode.TabIndex = 2
        Me.picChinaTwoDimensionCode.TabStop = False
        '
        'lblChinaTwoDimensionCode
        '
        Me.lblChinaTwoDimensionCode.AutoSize = True
        Me.lblChinaTwoDimensionCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
        Me.lblChinaTwoDimensionCode.Location = New System.Drawing.Point(37, 20)
        Me.lblChinaTwoDimensionCode.Name = "lblChinaTwoDimensionCode"
        Me.lblChinaTwoDimensionCode.Size = New System.Drawing.Size(201, 93)
        Me.lblChinaTwoDimensionCode.TabIndex = 3
        Me.lblChinaTwoDimensionCode.Text = "lblChinaTwoDimensionCode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（二维码" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "换行）"
        Me.lblChinaTwoDimensionCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlGooglePlayBeta
        '
        Me.pnlGooglePlayBeta.Controls.Add(Me.picAddBetaTwoDimensionCode)
        Me.pnlGooglePlayBeta.Controls.Add(Me.lblAddBeta)
        Me.pnlGooglePlayBeta.Controls.Add(Me.lblChinaDownLoadToAndroid)
        Me.pnlGooglePlayBeta.Controls.Add(Me.picChinaDownLoadToAndroid)
        Me.pnlGooglePlayBeta.Controls.Add(Me.picAddBetaDownLoadToAndroid)
        Me.pnlGooglePlayBeta.Controls.Add(Me.lblAddBetaDownLoadToAndroid)
        Me.pnlGooglePlayBeta.Location = New System.Drawing.Point(13, 266)
        Me.pnlGooglePlayBeta.Name = "pnlGooglePlayBeta"
        Me.pnlGooglePlayBeta.Size = New System.Drawing.Size(371, 200)
        Me.pnlGooglePlayBeta.TabIndex = 15
        Me.pnlGooglePlayBeta.Visible = False
        '
        'picAddBetaTwoDimensionCode
        '
        Me.picAddBetaTwoDimensionCode.Location = New System.Drawing.Point(43, 37)
        Me.picAddBetaTwoDimensionCode.Name = "picAddBetaTwoDimensionCode"
        Me.picAddBetaTwoDimensionCode.Size = New System.Drawing.Size(102, 102)
        Me.picAddBetaTwoDimensionCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picAddBetaTwoDimensionCode.TabIndex = 2
        Me.picAddBetaTwoDimensionCode.TabStop = False
        '
        'lblAddBeta
        '
        Me.lblAddBeta.AutoSize = True
        Me.lblAddBeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.lblAddBeta.Location = New System.Drawing.Point(40, 152)
        Me.lblAddBeta.Name = "lblAddBeta"
        Me.lblAddBeta.Size = New System.Drawing.Size(105, 40)
        Me.lblAddBeta.TabIndex = 9
        Me.lblAddBeta.TabStop = True
        Me.lblAddBeta.Text = "加入内测"
        Me.lblAddBeta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChinaDownLoadToAndroid
        '
        Me.lblChinaDownLoadToAndroid.AutoSize = True
        Me.lblChinaDownLoadToAndroid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.lblChinaDownLoadToAndroid.Location = New System.Drawing.Point(224, 152)
        Me.lblChinaDownLoadToAndroid.Name = "lblChinaDownLoadToAndroid"
        Me.lblChinaDownLoadToAndroid.Size = New System.Drawing.Size(105, 40)
        Me.lblChinaDownLoadToAndroid.TabIndex = 8
        Me.lblChinaDownLoadToAndroid.TabStop = True
        Me.lblChinaDownLoadToAndroid.Text = "立即下载"
        Me.lblChinaDownLoadToAndroid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picChinaDownLoadToAndroid
        '
        Me.picChinaDownLoadToAndroid.Location = New System.Drawing.Point(223, 6)
        Me.picChinaDownLoadToAndroid.Name = "picChinaDownLoadToAndroid"
        Me.picChinaDownLoadToAndroid.Size = New System.Drawing.Size(102, 102)
        Me.picChinaDownLoadToAndroid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picChinaDownLoadToAndroid.TabIndex = 2
        Me.picChinaDownLoadToAndroid.TabStop = False
        '
        'picAddBetaDownLoadToAndroid
        '
        Me.picAddBetaDownLoadToAndroid.Location = New System.Drawing.Point(43, 37)
        Me.picAddBetaDownLoadToAndroid.Name = "picAddBetaDownLoadToAndroid"
        Me.picAddBetaDownLoadToAndroid.Size = New System.Drawing.Size(102, 102)
        Me.picAddBetaDownLoadToAndroid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picAddBetaDownLoadToAndroid.TabIndex = 2
        Me.picAddBetaDownLoadToAndroid.TabStop = False
        '
        'lblAddBetaDownLoadToAndroid
        '
        Me.lblAddBetaDownLoadToAndroid.AutoSize = True
        Me.lblAddBetaDownLoadToAndroid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.lblAddBetaDownLoadToAndroid.Location = New System.Drawing.Point(224, 152)
        Me.lblAddBetaDownLoadToAndroid.Name = "lblAddBetaDownLoadToAndroid"
        Me.lblAddBetaDownLoadToAndroid.Size = New System.Drawing.Size(105, 40)
        Me.lblAddBetaDownLoadToAndroid.TabIndex = 10
        Me.lblAddBetaDownLoadToAndroid.TabStop = True
        Me.lblAddBetaDownLoadToAndroid.Text = "立即下载"
        Me.lblAddBetaDownLoadToAndroid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCheckVersions
        '
        Me.ClientSize = New System.Drawing.Size(721, 554)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlGooglePlay)
        Me.Controls.Add(Me.lblSkip)
        Me.Controls.Add(Me.picTwoDimensionCode)
        Me.Controls.Add(Me.lblDiscussion)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlUpdatePC)
        Me.Controls.Add(Me.pnlChina)
        Me.Controls.Add(Me.pnlGooglePlayBeta)
        Me.Name = "frmCheckVersions"
        Me.Text = "frmCheckVersions"
        CType(Me.picTwoDimensionCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGooglePlay.ResumeLayout(False)
        Me.pnlGooglePlay.PerformLayout()
        Me.pnlUpdatePC.ResumeLayout(False)
        Me.pnlUpdatePC.PerformLayout()
        CType(Me.picDownloadPC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChina.ResumeLayout(False)
        Me.pnlChina.PerformLayout()
        CType(Me.picChinaTwoDimensionCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGooglePlayBeta.ResumeLayout(False)
        Me.pnlGooglePlayBeta.PerformLayout()
        CType(Me.picAddBetaTwoDimensionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChinaDownLoadToAndroid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddBetaDownLoadToAndroid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
