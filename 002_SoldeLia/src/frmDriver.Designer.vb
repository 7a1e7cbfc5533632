<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDriver
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDriver))
        Me.tlyMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlInstall = New System.Windows.Forms.Panel()
        Me.pnlInstallFailure = New System.Windows.Forms.Panel()
        Me.pnlDownloadFailure = New System.Windows.Forms.Panel()
        Me.lblInstallTitle = New System.Windows.Forms.Label()
        Me.lblInstallHint = New System.Windows.Forms.Label()
        Me.lblDownloadFailureTitle = New System.Windows.Forms.Label()
        Me.lblDownloadFailureHint = New System.Windows.Forms.LinkLabel()
        Me.lblInstallFailureTitle = New System.Windows.Forms.Label()
        Me.pbInstallFailure = New System.Windows.Forms.PictureBox()
        Me.btnReplyInstall = New quameVik.Components.tbButton()
        Me.pbInstallRealProgress = New SoldeLia.DriverProgress()
        Me.pbDownloadFailuerRealProgress = New SoldeLia.DriverProgress()
        Me.pbInstallGifProgress = New System.Windows.Forms.PictureBox()
        Me.pbDownloadFailureGifProgress = New System.Windows.Forms.PictureBox()
        Me.tlyMain.SuspendLayout()
        Me.pnlInstall.SuspendLayout()
        Me.pnlInstallFailure.SuspendLayout()
        Me.pnlDownloadFailure.SuspendLayout()
        CType(Me.pbInstallFailure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlyMain
        '
        Me.tlyMain.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.tlyMain, "tlyMain")
        Me.tlyMain.Controls.Add(Me.pnlInstall, 0, 0)
        Me.tlyMain.Controls.Add(Me.pnlInstallFailure, 0, 1)
        Me.tlyMain.Controls.Add(Me.pnlDownloadFailure, 0, 2)
        Me.tlyMain.Name = "tlyMain"
        '
        'pnlInstall
        '
        Me.pnlInstall.Controls.Add(Me.pbInstallGifProgress)
        Me.pnlInstall.Controls.Add(Me.pbInstallRealProgress)
        Me.pnlInstall.Controls.Add(Me.lblInstallTitle)
        Me.pnlInstall.Controls.Add(Me.lblInstallHint)
        resources.ApplyResources(Me.pnlInstall, "pnlInstall")
        Me.pnlInstall.Name = "pnlInstall"
        '
        'pnlInstallFailure
        '
        Me.pnlInstallFailure.Controls.Add(Me.btnReplyInstall)
        Me.pnlInstallFailure.Controls.Add(Me.lblInstallFailureTitle)
        Me.pnlInstallFailure.Controls.Add(Me.pbInstallFailure)
        resources.ApplyResources(Me.pnlInstallFailure, "pnlInstallFailure")
        Me.pnlInstallFailure.Name = "pnlInstallFailure"
        '
        'pnlDownloadFailure
        '
        Me.pnlDownloadFailure.Controls.Add(Me.pbDownloadFailureGifProgress)
        Me.pnlDownloadFailure.Controls.Add(Me.pbDownloadFailuerRealProgress)
        Me.pnlDownloadFailure.Controls.Add(Me.lblDownloadFailureTitle)
        Me.pnlDownloadFailure.Controls.Add(Me.lblDownloadFailureHint)
        resources.ApplyResources(Me.pnlDownloadFailure, "pnlDownloadFailure")
        Me.pnlDownloadFailure.Name = "pnlDownloadFailure"
        '
        'lblInstallTitle
        '
        resources.ApplyResources(Me.lblInstallTitle, "lblInstallTitle")
        Me.lblInstallTitle.Name = "lblInstallTitle"
        '
        'lblInstallHint
        '
        resources.ApplyResources(Me.lblInstallHint, "lblInstallHint")
        Me.lblInstallHint.Name = "lblInstallHint"
        '
        'lblDownloadFailureTitle
        '
        resources.ApplyResources(Me.lblDownloadFailureTitle, "lblDownloadFailureTitle")
        Me.lblDownloadFailureTitle.Name = "lblDownloadFailureTitle"
        '
        'lblDownloadFailureHint
        '
        resources.ApplyResources(Me.lblDownloadFailureHint, "lblDownloadFailureHint")
        Me.lblDownloadFailureHint.LinkColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.lblDownloadFailureHint.Name = "lblDownloadFailureHint"
        Me.lblDownloadFailureHint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDownloadFailureHint.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer))
        '
        'lblInstallFailureTitle
        '
        resources.ApplyResources(Me.lblInstallFailureTitle, "lblInstallFailureTitle")
        Me.lblInstallFailureTitle.Name = "lblInstallFailureTitle"
        '
        'pbInstallFailure
        '
        resources.ApplyResources(Me.pbInstallFailure, "pbInstallFailure")
        Me.pbInstallFailure.Name = "pbInstallFailure"
        Me.pbInstallFailure.TabStop = False
        '
        'btnReplyInstall
        '
        resources.ApplyResources(Me.btnReplyInstall, "btnReplyInstall")
        Me.btnReplyInstall.Name = "btnReplyInstall"
        Me.btnReplyInstall.UseVisualEffect = True
        '
        'pbInstallRealProgress
        '
        resources.ApplyResources(Me.pbInstallRealProgress, "pbInstallRealProgress")
        Me.pbInstallRealProgress.Name = "pbInstallRealProgress"
        '
        'pbDownloadFailuerRealProgress
        '
        resources.ApplyResources(Me.pbDownloadFailuerRealProgress, "pbDownloadFailuerRealProgress")
        Me.pbDownloadFailuerRealProgress.Name = "pbDownloadFailuerRealProgress"
        '
        'pbInstallGifProgress
        '
        resources.ApplyResources(Me.pbInstallGifProgress, "pbInstallGifProgress")
        Me.pbInstallGifProgress.Name = "pbInstallGifProgress"
        '
        'pbDownloadFailureGifProgress
        '
        resources.ApplyResources(Me.pbDownloadFailureGifProgress, "pbDownloadFailureGifProgress")
        Me.pbDownloadFailureGifProgress.Name = "pbDownloadFailureGifProgress"
        '
        'frmDriver
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlyMain)
        Me.Name = "frmDriver"
        Me.tlyMain.ResumeLayout(False)
        Me.pnlInstall.ResumeLayout(False)
        Me.pnlInstallFailure.ResumeLayout(False)
        Me.pnlDownloadFailure.ResumeLayout(False)
        CType(Me.pbInstallFailure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlyMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlInstall As System.Windows.Forms.Panel
    Friend WithEvents pnlInstallFailure As System.Windows.Forms.Panel
    Friend WithEvents pnlDownloadFailure As System.Windows.Forms.Panel
    Friend WithEvents lblInstallTitle As System.Windows.Forms.Label
    Friend WithEvents lblInstallHint As System.Windows.Forms.Label
    Friend WithEvents lblDownloadFailureTitle As System.Windows.Forms.Label
    Friend WithEvents lblDownloadFailureHint As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInstallFailureTitle As System.Windows.Forms.Label
    Friend WithEvents pbInstallFailure As System.Windows.Forms.PictureBox
    Friend WithEvents btnReplyInstall As quameVik.Components.tbButton
    Friend WithEvents pbInstallRealProgress As SoldeLia.DriverProgress
    Friend WithEvents pbDownloadFailuerRealProgress As SoldeLia.DriverProgress
    Friend WithEvents pbInstallGifProgress As System.Windows.Forms.PictureBox
    Friend WithEvents pbDownloadFailureGifProgress As System.Windows.Forms.PictureBox
End Class
