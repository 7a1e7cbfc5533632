<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSNS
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSNS))
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblInfo = New quameVik.CoreModule.skLabel()
        Me.btnGet = New quameVik.Components.tbButton()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lnkNoHint = New System.Windows.Forms.LinkLabel()
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.btnKeepFree = New quameVik.Components.tbButton()
        Me.lblRecevice = New quameVik.CoreModule.skLabel()
        Me.pnlContainer.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        resources.ApplyResources(Me.pnlContainer, "pnlContainer")
        Me.pnlContainer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pnlContainer.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.pnlContainer.BorderWidth = 2.0!
        Me.pnlContainer.Controls.Add(Me.picIcon)
        Me.pnlContainer.Controls.Add(Me.btnclose)
        Me.pnlContainer.Controls.Add(Me.lblInfo)
        Me.pnlContainer.Controls.Add(Me.btnGet)
        Me.pnlContainer.Controls.Add(Me.picLoading)
        Me.pnlContainer.Controls.Add(Me.lnkNoHint)
        Me.pnlContainer.Controls.Add(Me.btnKeepFree)
        Me.pnlContainer.Controls.Add(Me.lblRecevice)
        Me.pnlContainer.EnableBorder = True
        Me.pnlContainer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pnlContainer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.ShowHint = False
        '
        'picIcon
        '
        resources.ApplyResources(Me.picIcon, "picIcon")
        Me.picIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.picIcon.Image = Global.SoldeLia.My.Resources.Resources.ico_SNS
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabStop = False
        '
        'btnclose
        '
        resources.ApplyResources(Me.btnclose, "btnclose")
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.ImageNormal = Global.SoldeLia.My.Resources.Resources.Upgrade_Btn_Close_Normal
        Me.btnclose.ImagePress = Global.SoldeLia.My.Resources.Resources.Upgrade_Btn_Close_Nomral_UnActive
        Me.btnclose.Name = "btnclose"
        Me.btnclose.NormalEndColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnclose.NormalStartColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnclose.PressEndColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnclose.PressStartColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.AllowMultiLanguageSupport = True
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblInfo.DrawLayoutAtDesignTime = True
        Me.lblInfo.ItemsHAlign = quameVik.CoreModule.skTextAlign.Left
        Me.lblInfo.LineSpacing = 1.0!
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RemoveBlankLine = False
        '
        'btnGet
        '
        resources.ApplyResources(Me.btnGet, "btnGet")
        Me.btnGet.BackColor = System.Drawing.Color.Transparent
        Me.btnGet.ImageNormal = Global.SoldeLia.My.Resources.Resources.Upgrade_Btn_Upgrade_EN
        Me.btnGet.ImagePress = Global.SoldeLia.My.Resources.Resources.Upgrade_Btn_Upgrade_EN_UnActive
        Me.btnGet.Name = "btnGet"
        Me.btnGet.NormalEndColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnGet.NormalStartColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnGet.PressEndColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnGet.PressStartColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnGet.UseVisualStyleBackColor = True
        '
        'picLoading
        '
        resources.ApplyResources(Me.picLoading, "picLoading")
        Me.picLoading.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.picLoading.Image = Global.SoldeLia.My.Resources.Resources.Upgrade_Loading
        Me.picLoading.Name = "picLoading"
        Me.picLoading.TabStop = False
        '
        'lnkNoHint
        '
        resources.ApplyResources(Me.lnkNoHint, "lnkNoHint")
        Me.lnkNoHint.BackColor = System.Drawing.Color.Transparent
        Me.lnkNoHint.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.lnkNoHint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.lnkNoHint.LinkColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.lnkNoHint.Name = "lnkNoHint"
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 1000
        '
        'btnKeepFree
        '
        resources.ApplyResources(Me.btnKeepFree, "btnKeepFree")
        Me.btnKeepFree.BackColor = System.Drawing.Color.Transparent
        Me.btnKeepFree.ImageNormal = Global.SoldeLia.My.Resources.Resources.Keep_Free_Btn
        Me.btnKeepFree.ImagePress = Global.SoldeLia.My.Resources.Resources.Keep_Free_Btn
        Me.btnKeepFree.Name = "btnKeepFree"
        Me.btnKeepFree.NormalEndColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnKeepFree.NormalStartColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnKeepFree.PressEndColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.btnKeepFree.PressStartColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnKeepFree.UseVisualStyleBackColor = True
        '
        'lblRecevice
        '
        resources.ApplyResources(Me.lblRecevice, "lblRecevice")
        Me.lblRecevice.AllowMultiLanguageSupport = True
        Me.lblRecevice.BackColor = System.Drawing.Color.Transparent
        Me.lblRecevice.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRecevice.DrawLayoutAtDesignTime = True
        Me.lblRecevice.ItemsHAlign = quameVik.CoreModule.skTextAlign.Left
        Me.lblRecevice.LineSpacing = 1.0!
        Me.lblRecevice.Name = "lblRecevice"
        Me.lblRecevice.RemoveBlankLine = False
        '
        'frmSNS
        '
        resources.ApplyResources(Me, "$this")
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "frmSNS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
End Class
