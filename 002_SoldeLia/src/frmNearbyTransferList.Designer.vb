<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNearbyTransferList
    Inherits quameVik.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNearbyTransferList))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.btnStart = New quameVik.Components.tbButton()
        Me.btnStop = New quameVik.Components.tbButton()
        Me.btnDelete = New quameVik.Components.tbButton()
        Me.btnMoveUp = New quameVik.Components.tbButton()
        Me.btnMoveDown = New quameVik.Components.tbButton()
        Me.btnOpen = New quameVik.Components.tbButton()
        Me.menuDownload = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.tsmiOpenExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop = New quameVik.Components.tbPanel()
        Me.tipDgvCell = New System.Windows.Forms.ToolTip(Me.components)
        Me.menuDownloadError = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.tsmiJoinQQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.timiTunesDowmload = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowError = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dgvItem = New tbDataGridViewEx()
        Me.pnlMain.SuspendLayout()
        Me.menuDownload.SuspendLayout()
        Me.menuDownloadError.SuspendLayout()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.btnStart)
        Me.pnlMain.Controls.Add(Me.btnStop)
        Me.pnlMain.Controls.Add(Me.btnDelete)
        Me.pnlMain.Controls.Add(Me.btnMoveUp)
        Me.pnlMain.Controls.Add(Me.btnMoveDown)
        Me.pnlMain.Controls.Add(Me.btnOpen)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 57)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(631, 60)
        Me.pnlMain.TabIndex = 2
        '
        'btnStart
        '
        Me.btnStart.BackgroundImage = CType(resources.GetObject("btnStart.BackgroundImage"), System.Drawing.Image)
        Me.btnStart.FlatAppearance.BorderSize = 0
        Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStart.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnStart.ForeColor = System.Drawing.Color.Black
        Me.btnStart.Location = New System.Drawing.Point(12, 8)
        Me.btnStart.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(76, 39)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "开始"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.BackgroundImage = CType(resources.GetObject("btnStop.BackgroundImage"), System.Drawing.Image)
        Me.btnStop.FlatAppearance.BorderSize = 0
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnStop.ForeColor = System.Drawing.Color.Black
        Me.btnStop.Location = New System.Drawing.Point(96, 8)
        Me.btnStop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(76, 39)
        Me.btnStop.TabIndex = 0
        Me.btnStop.Text = "暂停"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.FlatAppearance.BorderSize = 0
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnDelete.ForeColor = System.Drawing.Color.Black
        Me.btnDelete.Location = New System.Drawing.Point(180, 8)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(76, 39)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "删除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.BackgroundImage = CType(resources.GetObject("btnMoveUp.BackgroundImage"), System.Drawing.Image)
        Me.btnMoveUp.FlatAppearance.BorderSize = 0
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveUp.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnMoveUp.ForeColor = System.Drawing.Color.Black
        Me.btnMoveUp.Location = New System.Drawing.Point(264, 8)
        Me.btnMoveUp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(76, 39)
        Me.btnMoveUp.TabIndex = 2
        Me.btnMoveUp.Text = "上移"
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.BackgroundImage = CType(resources.GetObject("btnMoveDown.BackgroundImage"), System.Drawing.Image)
        Me.btnMoveDown.FlatAppearance.BorderSize = 0
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoveDown.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnMoveDown.ForeColor = System.Drawing.Color.Black
        Me.btnMoveDown.Location = New System.Drawing.Point(348, 8)
        Me.btnMoveDown.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(76, 39)
        Me.btnMoveDown.TabIndex = 1
        Me.btnMoveDown.Text = "下移"
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.FlatAppearance.BorderSize = 0
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.btnOpen.ForeColor = System.Drawing.Color.Black
        Me.btnOpen.Location = New System.Drawing.Point(432, 8)
        Me.btnOpen.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(116, 39)
        Me.btnOpen.TabIndex = 3
        Me.btnOpen.Text = "打开所在文件夹"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'menuDownload
        '
        Me.menuDownload.ImageScalingSize = New System.Drawing.Size(19, 19)
        Me.menuDownload.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenExplorer, Me.tsmiDeleteItem})
        Me.menuDownload.Name = "menuApps"
        Me.menuDownload.Size = New System.Drawing.Size(121, 52)
        '
        'tsmiOpenExplorer
        '
        Me.tsmiOpenExplorer.Name = "tsmiOpenExplorer"
        Me.tsmiOpenExplorer.Size = New System.Drawing.Size(120, 24)
        Me.tsmiOpenExplorer.Text = "打开文件夹"
        '
        'tsmiDeleteItem
        '
        Me.tsmiDeleteItem.Name = "tsmiDeleteItem"
        Me.tsmiDeleteItem.Size = New System.Drawing.Size(120, 24)
        Me.tsmiDeleteItem.Text = "删除记录"
        '
        'pnlTop
        '
        Me.pnlTop.AllowDrop = True
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.BackgroundImage = CType(resources.GetObject("pnlTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTop.MaximumSize = New System.Drawing.Size(0, 57)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(631, 57)
        Me.pnlTop.TabIndex = 0
        '
        'menuDownloadError
        '
        Me.menuDownloadError.ImageScalingSize = New System.Drawing.Size(19, 19)
        Me.menuDownloadError.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiJoinQQ, Me.timiTunesDowmload, Me.tsmiShowError})
        Me.menuDownloadError.Name = "menuApps"
        Me.menuDownloadError.Size = New System.Drawing.Size(93, 76)
        '
        'tsmiJoinQQ
        '
        Me.tsmiJoinQQ.Name = "tsmiJoinQQ"
        Me.tsmiJoinQQ.Size = New System.Drawing.Size(92, 24)
        Me.tsmiJoinQQ.Text = "QQ群"
        '
        'timiTunesDowmload
        '
        Me.timiTunesDowmload.Name = "timiTunesDowmload"
        Me.timiTunesDowmload.Size = New System.Drawing.Size(92, 24)
        Me.timiTunesDowmload.Text = "iTunes"
        '
        'tsmiShowError
        '
        Me.tsmiShowError.Name = "tsmiShowError"
        Me.tsmiShowError.Size = New System.Drawing.Size(92, 24)
        Me.tsmiShowError.Text = "查看错误"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(15, 14)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(120, 29)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "最近下载"
        '
        'dgvItem
        '
        Me.dgvItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItem.Location = New System.Drawing.Point(0, 117)
        Me.dgvItem.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvItem.Name = "dgvItem"
        Me.dgvItem.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.dgvItem.RowTemplate.Height = 23
        Me.dgvItem.Size = New System.Drawing.Size(631, 518)
        Me.dgvItem.TabIndex = 3
        '
        'frmNearbyTransferList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(631, 635)
        Me.Controls.Add(Me.dgvItem)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "frmNearbyTransferList"
        Me.ShowInTaskbar = False
        Me.Text = "下载记录"
        Me.pnlMain.ResumeLayout(False)
        Me.menuDownload.ResumeLayout(False)
        Me.menuDownloadError.ResumeLayout(False)
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As Panel
    Friend WithEvents btnStart As quameVik.Components.tbButton
    Friend WithEvents btnStop As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents btnMoveUp As quameVik.Components.tbButton
    Friend WithEvents btnMoveDown As quameVik.Components.tbButton
    Friend WithEvents btnOpen As quameVik.Components.tbButton
    Friend WithEvents menuDownload As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiOpenExplorer As ToolStripMenuItem
    Friend WithEvents tsmiDeleteItem As ToolStripMenuItem
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents tipDgvCell As ToolTip
    Friend WithEvents menuDownloadError As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiJoinQQ As ToolStripMenuItem
    Friend WithEvents timiTunesDowmload As ToolStripMenuItem
    Friend WithEvents tsmiShowError As ToolStripMenuItem
    Friend WithEvents lblTitle As Label
    Friend WithEvents dgvItem As tbDataGridViewEx
End Class
