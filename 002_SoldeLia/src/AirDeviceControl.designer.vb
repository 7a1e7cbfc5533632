<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AirDeviceControl
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Me.pnlDevices = New quameVik.Components.tbPanel()
        Me.pnlDgv = New quameVik.Components.tbPanel()
        Me.dgvDevices = New tbDataGridViewEx()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colState = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlModeTitle = New quameVik.Components.tbPanel()
        Me.tlpTitle = New System.Windows.Forms.TableLayoutPanel()
        Me.btnModelName = New quameVik.Components.tbButton()
        Me.btnRefresh = New quameVik.Components.tbButton()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.pnlPushTitle = New quameVik.Components.tbPanel()
        Me.pnlDragAndDrop = New quameVik.Components.tbPanel()
        Me.lblDragAndDrop = New System.Windows.Forms.LinkLabel()
        Me.tmrDragAndDrop = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'dgvDevices
        '
        Me.dgvDevices.AllowUserToAddRows = False
        Me.dgvDevices.AllowUserToDeleteRows = False
        Me.dgvDevices.AllowUserToResizeRows = False
        Me.dgvDevices.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDevices.BackgroundColor = System.Drawing.Color.White
        Me.dgvDevices.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDevices.ColumnHeadersVisible = False
        Me.dgvDevices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colState})
        Me.dgvDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDevices.MultiSelect = False
        Me.dgvDevices.Name = "dgvDevices"
        Me.dgvDevices.ReadOnly = True
        Me.dgvDevices.RowHeadersVisible = False
        Me.dgvDevices.RowTemplate.Height = 48
        Me.dgvDevices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colName
        '
        Me.colName.FillWeight = 65
        Me.colName.Name = "colName"
        '
        'colState
        '
        Me.colState.FillWeight = 35
        Me.colState.Name = "colState"
        '
        'pnlDgv
        '
        Me.pnlDgv.Controls.Add(Me.dgvDevices)
        Me.pnlDgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDgv.Name = "pnlDgv"
        '
        'btnModelName
        '
        Me.btnModelName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnModelName.Name = "btnModelName"
        '
        'btnRefresh
        '
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRefresh.Name = "btnRefresh"
        '
        'picLoading
        '
        Me.picLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Visible = False
        '
        'tlpTitle
        '
        Me.tlpTitle.ColumnCount = 3
        Me.tlpTitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpTitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.tlpTitle.Controls.Add(Me.btnModelName, 0, 0)
        Me.tlpTitle.Controls.Add(Me.picLoading, 1, 0)
        Me.tlpTitle.Controls.Add(Me.btnRefresh, 2, 0)
        Me.tlpTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTitle.Name = "tlpTitle"
        Me.tlpTitle.RowCount = 1
        '
        'pnlModeTitle
        '
        Me.pnlModeTitle.Controls.Add(Me.tlpTitle)
        Me.pnlModeTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlModeTitle.Name = "pnlModeTitle"
        Me.pnlModeTitle.Size = New System.Drawing.Size(260, 36)
        '
        'pnlPushTitle
        '
        Me.pnlPushTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPushTitle.Name = "pnlPushTitle"
        Me.pnlPushTitle.Size = New System.Drawing.Size(260, 28)
        Me.pnlPushTitle.Visible = False
        '
        'lblDragAndDrop
        '
        Me.lblDragAndDrop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDragAndDrop.Name = "lblDragAndDrop"
        Me.lblDragAndDrop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDragAndDrop
        '
        Me.pnlDragAndDrop.Controls.Add(Me.lblDragAndDrop)
        Me.pnlDragAndDrop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDragAndDrop.Name = "pnlDragAndDrop"
        Me.pnlDragAndDrop.Size = New System.Drawing.Size(260, 40)
        Me.pnlDragAndDrop.Visible = False
        '
        'tmrDragAndDrop
        '
        Me.tmrDragAndDrop.Interval = 1000
        '
        'pnlDevices
        '
        Me.pnlDevices.Controls.Add(Me.pnlDgv)
        Me.pnlDevices.Controls.Add(Me.pnlDragAndDrop)
        Me.pnlDevices.Controls.Add(Me.pnlPushTitle)
        Me.pnlDevices.Controls.Add(Me.pnlModeTitle)
        Me.pnlDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDevices.Name = "pnlDevices"
        '
        'AirDeviceControl
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlDevices)
        Me.Name = "AirDeviceControl"
        Me.Size = New System.Drawing.Size(260, 600)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlDevices As quameVik.Components.tbPanel
    Friend WithEvents btnModelName As quameVik.Components.tbButton
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents pnlDgv As quameVik.Components.tbPanel
    Friend WithEvents tmrDragAndDrop As System.Windows.Forms.Timer
    Friend WithEvents pnlPushTitle As quameVik.Components.tbPanel
    Friend WithEvents pnlModeTitle As quameVik.Components.tbPanel
    Friend WithEvents tlpTitle As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlDragAndDrop As quameVik.Components.tbPanel
    Friend WithEvents lblDragAndDrop As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvDevices As tbDataGridViewEx
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colState As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
