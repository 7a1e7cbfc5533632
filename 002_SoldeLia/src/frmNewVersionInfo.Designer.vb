<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewVersionInfo
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.bgwDownload = New System.ComponentModel.BackgroundWorker()
        Me.prgDownload = New quameVik.Components.tbControlBar()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnIgnore = New quameVik.Components.tbButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnDownload = New quameVik.Components.tbButton()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblUpgradeInfo = New System.Windows.Forms.LinkLabel()
        Me.pnlMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.BorderColor = System.Drawing.Color.Empty
        Me.pnlMain.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.pnlMain.BorderWidth = 0
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnDownload)
        Me.pnlMain.Controls.Add(Me.prgDownload)
        Me.pnlMain.Controls.Add(Me.lblMessage)
        Me.pnlMain.Controls.Add(Me.btnIgnore)
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.lblInfo)
        Me.pnlMain.Controls.Add(Me.lblUpgradeInfo)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(500, 299)
        Me.pnlMain.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.FontSize = 12.0!
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.btnCancel.HasCanceled = False
        Me.btnCancel.LineColor = System.Drawing.Color.Transparent
        Me.btnCancel.Location = New System.Drawing.Point(291, 207)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.SelectedHoverTextColor = System.Drawing.Color.Empty
        Me.btnCancel.SelectedTextColor = System.Drawing.Color.Empty
        Me.btnCancel.Size = New System.Drawing.Size(122, 58)
        Me.btnCancel.TabIndex = 38
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'bgwDownload
        '
        '
        'prgDownload
        '
        Me.prgDownload.Location = New System.Drawing.Point(-63, 156)
        Me.prgDownload.MinimistFont = False
        Me.prgDownload.MinimumSize = New System.Drawing.Size(31, 20)
        Me.prgDownload.Name = "prgDownload"
        Me.prgDownload.ShowMinimumPercent = True
        Me.prgDownload.Size = New System.Drawing.Size(0, 17)
        Me.prgDownload.TabIndex = 34
        Me.prgDownload.Visible = False
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.ForeColor = System.Drawing.Color.Gray
        Me.lblMessage.Location = New System.Drawing.Point(445, 175)
        Me.lblMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(7, 14)
        Me.lblMessage.TabIndex = 33
        Me.lblMessage.Text = " "
        Me.lblMessage.Visible = False
        '
        'btnIgnore
        '
        Me.btnIgnore.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIgnore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIgnore.FlatAppearance.BorderSize = 0
        Me.btnIgnore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIgnore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIgnore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIgnore.FontSize = 12.0!
        Me.btnIgnore.ForeColor = System.Drawing.Color.White
        Me.btnIgnore.HasCanceled = False
        Me.btnIgnore.LineColor = System.Drawing.Color.Empty
        Me.btnIgnore.Location = New System.Drawing.Point(117, 238)
        Me.btnIgnore.Margin = New System.Windows.Forms.Padding(8)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.SelectedHoverTextColor = System.Drawing.Color.Empty
        Me.btnIgnore.SelectedTextColor = System.Drawing.Color.Empty
        Me.btnIgnore.Size = New System.Drawing.Size(112, 31)
        Me.btnIgnore.TabIndex = 37
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.TextColor = System.Drawing.Color.White
        Me.btnIgnore.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Location = New System.Drawing.Point(0, 198)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(501, 1)
        Me.Panel1.TabIndex = 36
        '
        'btnDownload
        '
        Me.btnDownload.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDownload.FlatAppearance.BorderSize = 0
        Me.btnDownload.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDownload.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDownload.FontSize = 12.0!
        Me.btnDownload.ForeColor = System.Drawing.Color.White
        Me.btnDownload.HasCanceled = False
        Me.btnDownload.LineColor = System.Drawing.Color.Empty
        Me.btnDownload.Location = New System.Drawing.Point(253, 0)
        Me.btnDownload.Margin = New System.Windows.Forms.Padding(8)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.SelectedHoverTextColor = System.Drawing.Color.Empty
        Me.btnDownload.SelectedTextColor = System.Drawing.Color.Empty
        Me.btnDownload.Size = New System.Drawing.Size(0, 17)
        Me.btnDownload.TabIndex = 35
        Me.btnDownload.Text = "Download"
        Me.btnDownload.TextColor = System.Drawing.Color.White
        Me.btnDownload.UseVisualStyleBackColor = False
        Me.btnDownload.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.ForeColor = System.Drawing.Color.Gray
        Me.lblInfo.Location = New System.Drawing.Point(114, 175)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(254, 14)
        Me.lblInfo.TabIndex = 32
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpgradeInfo
        '
        Me.lblUpgradeInfo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpgradeInfo.AutoSize = True
        Me.lblUpgradeInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblUpgradeInfo.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblUpgradeInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpgradeInfo.Location = New System.Drawing.Point(247, 153)
        Me.lblUpgradeInfo.Name = "lblUpgradeInfo"
        Me.lblUpgradeInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblUpgradeInfo.TabIndex = 31
        '
        'frmNewVersionInfo
        '
        Me.ClientSize = New System.Drawing.Size(500, 299)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmNewVersionInfo"
        Me.Text = "frmNewVersionInfo"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

End Sub
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents bgwDownload As System.ComponentModel.BackgroundWorker
    Friend WithEvents prgDownload As quameVik.Components.tbControlBar
    Friend WithEvents lblMessage As Label
    Friend WithEvents btnIgnore As quameVik.Components.tbButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnDownload As quameVik.Components.tbButton
    Friend WithEvents lblInfo As Label
    Friend WithEvents lblUpgradeInfo As LinkLabel
End Class
