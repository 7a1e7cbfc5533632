Imports System.Windows
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmActionMenu
    Inherits frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnRotate = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnVideo = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnDefinition = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnScreenshot = New SoldeLia.tbMiddleCenterIconButton()
        Me.cmsSaveAS = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.smiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiSaveToClip = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuality = New SoldeLia.tbMiddleCenterIconButton()
        Me.cmsQuality = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.tsmiHD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLD = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnVolumn = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnLock = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnDown = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnUp = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnZoomIn = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnZoomOut = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnMenu = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnFull = New SoldeLia.tbMiddleCenterIconButton()
        Me.cmsSaveAS.SuspendLayout()
        Me.cmsQuality.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRotate
        '
        Me.btnRotate.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRotate.Location = New System.Drawing.Point(138, 10)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.Size = New System.Drawing.Size(28, 28)
        Me.btnRotate.TabIndex = 5
        Me.btnRotate.Text = "旋转"
        Me.btnRotate.Visible = False
        '
        'btnVideo
        '
        Me.btnVideo.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnVideo.Location = New System.Drawing.Point(10, 10)
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Size = New System.Drawing.Size(28, 28)
        Me.btnVideo.TabIndex = 3
        Me.btnVideo.Text = "标清"
        '
        'btnDefinition
        '
        Me.btnDefinition.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnDefinition.Location = New System.Drawing.Point(366, 10)
        Me.btnDefinition.Name = "btnDefinition"
        Me.btnDefinition.Size = New System.Drawing.Size(28, 28)
        Me.btnDefinition.TabIndex = 2
        Me.btnDefinition.Text = "高清"
        '
        'btnScreenshot
        '
        Me.btnScreenshot.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnScreenshot.Location = New System.Drawing.Point(40, 10)
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.Size = New System.Drawing.Size(28, 28)
        Me.btnScreenshot.TabIndex = 1
        Me.btnScreenshot.Text = "截屏"
        '
        'cmsSaveAS
        '
        Me.cmsSaveAS.Font = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cmsSaveAS.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsSaveAS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiSaveAs, Me.smiOpenFolder, Me.smiSaveToClip})
        Me.cmsSaveAS.Name = "cmsSaveAS"
        Me.cmsSaveAS.Size = New System.Drawing.Size(180, 160)
        '
        'smiSaveAs
        '
        Me.smiSaveAs.Name = "smiSaveAs"
        Me.smiSaveAs.Size = New System.Drawing.Size(179, 50)
        Me.smiSaveAs.Text = "保存到"
        '
        'smiOpenFolder
        '
        Me.smiOpenFolder.Name = "smiOpenFolder"
        Me.smiOpenFolder.Size = New System.Drawing.Size(179, 50)
        Me.smiOpenFolder.Text = "仅查看文件夹"
        Me.smiOpenFolder.Visible = False
        '
        'smiSaveToClip
        '
        Me.smiSaveToClip.Name = "smiSaveToClip"
        Me.smiSaveToClip.Size = New System.Drawing.Size(179, 50)
        Me.smiSaveToClip.Text = "存至剪切板"
        '
        'btnQuality
        '
        Me.btnQuality.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnQuality.Location = New System.Drawing.Point(71, 10)
        Me.btnQuality.Name = "btnQuality"
        Me.btnQuality.Size = New System.Drawing.Size(28, 28)
        Me.btnQuality.TabIndex = 3
        Me.btnQuality.Text = "画质"
        '
        'cmsQuality
        '
        Me.cmsQuality.Font = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cmsQuality.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsQuality.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHD, Me.tsmiSD, Me.tsmiLD})
        Me.cmsQuality.Name = "cmsSaveAS"
        Me.cmsQuality.Size = New System.Drawing.Size(130, 160)
        '
        'tsmiHD
        '
        Me.tsmiHD.Name = "tsmiHD"
        Me.tsmiHD.Size = New System.Drawing.Size(129, 50)
        Me.tsmiHD.Text = "HD"
        '
        'tsmiSD
        '
        Me.tsmiSD.Name = "tsmiSD"
        Me.tsmiSD.Size = New System.Drawing.Size(129, 50)
        Me.tsmiSD.Text = "SD"
        '
        'tsmiLD
        '
        Me.tsmiLD.Name = "tsmiLD"
        Me.tsmiLD.Size = New System.Drawing.Size(129, 50)
        Me.tsmiLD.Tag = "True"
        Me.tsmiLD.Text = "LD"
        '
        'btnVolumn
        '
        Me.btnVolumn.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnVolumn.Location = New System.Drawing.Point(169, 10)
        Me.btnVolumn.Name = "btnVolumn"
        Me.btnVolumn.Size = New System.Drawing.Size(28, 28)
        Me.btnVolumn.TabIndex = 10
        Me.btnVolumn.Text = "音量-"
        '
        'btnLock
        '
        Me.btnLock.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnLock.Location = New System.Drawing.Point(105, 10)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(28, 28)
        Me.btnLock.TabIndex = 6
        Me.btnLock.Text = "锁屏"
        '
        'btnDown
        '
        Me.btnDown.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnDown.Location = New System.Drawing.Point(201, 10)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(28, 28)
        Me.btnDown.TabIndex = 11
        Me.btnDown.Text = "下翻"
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnUp.Location = New System.Drawing.Point(233, 10)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(28, 28)
        Me.btnUp.TabIndex = 12
        Me.btnUp.Text = "上翻"
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnZoomIn.Location = New System.Drawing.Point(265, 10)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(28, 28)
        Me.btnZoomIn.TabIndex = 13
        Me.btnZoomIn.Text = "放大"
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnZoomOut.Location = New System.Drawing.Point(297, 10)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(28, 28)
        Me.btnZoomOut.TabIndex = 14
        Me.btnZoomOut.Text = "缩小"
        '
        'btnMenu
        '
        Me.btnMenu.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnMenu.Location = New System.Drawing.Point(329, 10)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(28, 28)
        Me.btnMenu.TabIndex = 0
        Me.btnMenu.Text = "菜单"
        '
        'btnFull
        '
        Me.btnFull.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnFull.Location = New System.Drawing.Point(460, 10)
        Me.btnFull.Name = "btnFull"
        Me.btnFull.Size = New System.Drawing.Size(28, 28)
        Me.btnFull.TabIndex = 19
        Me.btnFull.Text = "全屏"
        '
        'frmActionMenu
        '
        Me.ClientSize = New System.Drawing.Size(502, 50)
        Me.Controls.Add(Me.btnFull)
        Me.Controls.Add(Me.btnVolumn)
        Me.Controls.Add(Me.btnLock)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnRotate)
        Me.Controls.Add(Me.btnVideo)
        Me.Controls.Add(Me.btnDefinition)
        Me.Controls.Add(Me.btnQuality)
        Me.Controls.Add(Me.btnScreenshot)
        Me.Controls.Add(Me.btnMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(300, 300)
        Me.Name = "frmActionMenu"
        Me.Opacity = 0.98R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.cmsSaveAS.ResumeLayout(False)
        Me.cmsQuality.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
