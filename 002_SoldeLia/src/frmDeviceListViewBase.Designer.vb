<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDeviceListViewBase
    Inherits quameVik.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.pnlTitle = New quameVik.Components.tbPanel()
        Me.txtSearch = New quameVik.Components.tbSearch()
        Me.btnRefresh = New quameVik.Components.tbButton()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New quameVik.Components.tbLabel()
        Me.pnlFull = New quameVik.Components.tbPanel()
        Me.btnBack = New quameVik.Components.tbButton()
        Me.pnlBottom = New quameVik.Components.tbPanel()
        Me.btnViewList = New quameVik.Components.tbButton()
        Me.pnlContainer.SuspendLayout
        Me.pnlTitle.SuspendLayout
        CType(Me.picLoading,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlFull.SuspendLayout
        Me.pnlBottom.SuspendLayout
        Me.SuspendLayout
        '
        'pnlContainer
        '
        Me.pnlContainer.AllowDrop = true
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlContainer.Controls.Add(Me.pnlTitle)
        Me.pnlContainer.Controls.Add(Me.pnlFull)
        Me.pnlContainer.Controls.Add(Me.pnlBottom)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(940, 560)
        Me.pnlContainer.TabIndex = 0
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.Transparent
        Me.pnlTitle.Controls.Add(Me.txtSearch)
        Me.pnlTitle.Controls.Add(Me.btnRefresh)
        Me.pnlTitle.Controls.Add(Me.picLoading)
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.ForeColor = System.Drawing.Color.Transparent
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(940, 119)
        Me.pnlTitle.TabIndex = 1
        '
        'txtSearch
        '
        Me.txtSearch.AllowDrop = true
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.input_normal
        Me.txtSearch.BorderColor = System.Drawing.Color.FromArgb(CType(CType(41,Byte),Integer), CType(CType(114,Byte),Integer), CType(CType(208,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtSearch.Location = New System.Drawing.Point(55, 54)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(175, 31)
        Me.txtSearch.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.AllowDrop = true
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.CheckedState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_primary_normal
        Me.btnRefresh.CheckedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(27,Byte),Integer), CType(CType(76,Byte),Integer), CType(CType(169,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnRefresh.CheckedState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnRefresh.DisableState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_disable
        Me.btnRefresh.DisableState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnRefresh.DisableState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnRefresh.DownState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_normal
        Me.btnRefresh.DownState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnRefresh.DownState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnRefresh.Font = New System.Drawing.Font("微软雅黑", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.Black
        Me.btnRefresh.Location = New System.Drawing.Point(243, 54)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.NormalState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_normal
        Me.btnRefresh.NormalState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215,Byte),Integer), CType(CType(215,Byte),Integer), CType(CType(215,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnRefresh.NormalState.ForeColor = System.Drawing.Color.Black
        Me.btnRefresh.Size = New System.Drawing.Size(119, 31)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "刷新"
        '
        'picLoading
        '
        Me.picLoading.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.flow_gif
        Me.picLoading.Location = New System.Drawing.Point(368, 54)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(38, 22)
        Me.picLoading.TabIndex = 10
        Me.picLoading.TabStop = false
        '
        'lblTitle
        '
        Me.lblTitle.AllowDrop = true
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Location = New System.Drawing.Point(26, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(70, 35)
        Me.lblTitle.TabIndex = 9
        '
        'pnlFull
        '
        Me.pnlFull.AllowDrop = true
        Me.pnlFull.BackColor = System.Drawing.Color.Transparent
        Me.pnlFull.Controls.Add(Me.btnBack)
        Me.pnlFull.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFull.Location = New System.Drawing.Point(0, 119)
        Me.pnlFull.Name = "pnlFull"
        Me.pnlFull.Size = New System.Drawing.Size(940, 397)
        Me.pnlFull.TabIndex = 1
        '
        'btnBack
        '
        Me.btnBack.AllowDrop = true
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.CheckedState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_primary_normal
        Me.btnBack.CheckedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(27,Byte),Integer), CType(CType(76,Byte),Integer), CType(CType(169,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnBack.CheckedState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnBack.DisableState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_disable
        Me.btnBack.DisableState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnBack.DisableState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnBack.DownState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_normal
        Me.btnBack.DownState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnBack.DownState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnBack.Font = New System.Drawing.Font("微软雅黑", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.Black
        Me.btnBack.Location = New System.Drawing.Point(307, 168)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.NormalState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_normal
        Me.btnBack.NormalState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215,Byte),Integer), CType(CType(215,Byte),Integer), CType(CType(215,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnBack.NormalState.ForeColor = System.Drawing.Color.Black
        Me.btnBack.Size = New System.Drawing.Size(119, 31)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "返回"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnViewList)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 516)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(940, 44)
        Me.pnlBottom.TabIndex = 2
        '
        'btnViewList
        '
        Me.btnViewList.AllowDrop = true
        Me.btnViewList.BackColor = System.Drawing.Color.Transparent
        Me.btnViewList.CheckedState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_primary_normal
        Me.btnViewList.CheckedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(27,Byte),Integer), CType(CType(76,Byte),Integer), CType(CType(169,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnViewList.CheckedState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnViewList.DisableState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_disable
        Me.btnViewList.DisableState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnViewList.DisableState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnViewList.DownState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_normal
        Me.btnViewList.DownState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnViewList.DownState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(55,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnViewList.Font = New System.Drawing.Font("微软雅黑", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnViewList.ForeColor = System.Drawing.Color.Black
        Me.btnViewList.Location = New System.Drawing.Point(12, 4)
        Me.btnViewList.Name = "btnViewList"
        Me.btnViewList.NormalState.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.btn_normal_normal
        Me.btnViewList.NormalState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(215,Byte),Integer), CType(CType(215,Byte),Integer), CType(CType(215,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnViewList.NormalState.ForeColor = System.Drawing.Color.Black
        Me.btnViewList.Size = New System.Drawing.Size(170, 37)
        Me.btnViewList.TabIndex = 1
        Me.btnViewList.Text = "查看设备列表"
        '
        'frmDeviceListViewBase
        '
        Me.AllowDrop = true
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.SoldeLia.My.Resources.Themes.default_scale_100.bg_home
        Me.ClientSize = New System.Drawing.Size(940, 560)
        Me.Controls.Add(Me.pnlContainer)
        Me.DoubleBuffered = true
        Me.Font = New System.Drawing.Font("Segoe UI", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MinimumSize = New System.Drawing.Size(942, 521)
        Me.Name = "frmDeviceListViewBase"
        Me.Text = "新设备上线通知"
        Me.pnlContainer.ResumeLayout(false)
        Me.pnlTitle.ResumeLayout(false)
        CType(Me.picLoading,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlFull.ResumeLayout(false)
        Me.pnlBottom.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents pnlTitle As quameVik.Components.tbPanel
    Friend WithEvents txtSearch As quameVik.Components.tbSearch
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents picLoading As PictureBox
    Protected WithEvents lblTitle As quameVik.Components.tbLabel
    Friend WithEvents pnlFull As quameVik.Components.tbPanel
    Friend WithEvents btnBack As quameVik.Components.tbButton
    Friend WithEvents pnlBottom As quameVik.Components.tbPanel
    Protected WithEvents btnViewList As quameVik.Components.tbButton
End Class
