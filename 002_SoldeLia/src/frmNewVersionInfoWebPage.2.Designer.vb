<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewVersionInfoWebPage
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    ' 注意: 以下过程是 Windows 窗体设计器所必需的
    ' 可以使用 Windows 窗体设计器修改它。  
    ' 不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewVersionInfoWebPage))
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.lblInfo = New System.Windows.Forms.LinkLabel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.pnlDragDrop = New SoldeLia.TransparentPanel()
        Me.pnlContainer.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.Controls.Add(Me.lblInfo)
        Me.pnlContainer.Controls.Add(Me.picIcon)
        Me.pnlContainer.Controls.Add(Me.btnclose)
        Me.pnlContainer.Controls.Add(Me.pnlDragDrop)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(1, 1)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(548, 648)
        Me.pnlContainer.TabIndex = 0
        '
        'lblInfo
        '
        Me.lblInfo.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblInfo.LinkColor = System.Drawing.Color.Blue
        Me.lblInfo.Location = New System.Drawing.Point(86, 590)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(426, 28)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "#ven#！程序刚刚更新至最新版本，单击这里查看更新内容。"
        Me.lblInfo.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'picIcon
        '
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.Location = New System.Drawing.Point(34, 584)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(40, 40)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picIcon.TabIndex = 11
        Me.picIcon.TabStop = False
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resources.close
        Me.btnclose.InitialImage = Global.SoldeLia.My.Resources.Resources.close
        Me.btnclose.Location = New System.Drawing.Point(497, 27)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(22, 22)
        Me.btnclose.TabIndex = 0
        Me.btnclose.TabStop = False
        '
        'pnlDragDrop
        '
        Me.pnlDragDrop.BackColor = System.Drawing.Color.Transparent
        Me.pnlDragDrop.Location = New System.Drawing.Point(0, 0)
        Me.pnlDragDrop.Name = "pnlDragDrop"
        Me.pnlDragDrop.Size = New System.Drawing.Size(500, 60)
        Me.pnlDragDrop.TabIndex = 1
        '
        'frmFeedback
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(550, 650)
        Me.Controls.Add(Me.pnlContainer)
        Me.DoubleBuffered = True
        Me.HelpButton = False
        Me.Icon = Global.SoldeLia.My.Resources.Resources.ico
        Me.Name = "frmFeedback"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFeedback"
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
