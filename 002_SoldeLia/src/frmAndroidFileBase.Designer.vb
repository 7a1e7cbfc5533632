<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAndroidFileBase
    Inherits frmAirBase

    Private components As System.ComponentModel.IContainer

    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The phone's folder (path, up, refresh, send, download) over its files, a text to send, and
    ''' the transfer list with a status line at the bottom.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.mListView = New quameVik.Components.tbListView()
        Me.pnlText = New System.Windows.Forms.Panel()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.btnSendText = New System.Windows.Forms.Button()
        Me.lvwTransfer = New System.Windows.Forms.ListView()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlTop.SuspendLayout()
        Me.pnlText.SuspendLayout()
        Me.SuspendLayout()
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Height = 34
        Me.pnlTop.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnUp, Me.btnRefresh, Me.btnUpload, Me.btnDownload, Me.lblPath})
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Text = "Up"
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Text = "Send files"
        Me.btnUpload.Width = 90
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Text = "Download"
        Me.btnDownload.Width = 90
        Me.lblPath.Name = "lblPath"
        Me.lblPath.AutoSize = True
        Me.lblPath.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.mListView.Name = "lvwFiles"
        Me.mListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mListView.View = System.Windows.Forms.View.Details
        Me.mListView.FullRowSelect = True
        Me.mListView.AllowDrop = True
        Me.mListView.Columns.Add("Name", 260)
        Me.mListView.Columns.Add("Size", 90)
        Me.mListView.Columns.Add("Date", 130)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlText.Height = 30
        Me.pnlText.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtText, Me.btnSendText})
        Me.txtText.Name = "txtText"
        Me.txtText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSendText.Name = "btnSendText"
        Me.btnSendText.Text = "Send text"
        Me.btnSendText.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSendText.Width = 90
        Me.lvwTransfer.Name = "lvwTransfer"
        Me.lvwTransfer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvwTransfer.Height = 140
        Me.lvwTransfer.View = System.Windows.Forms.View.Details
        Me.lvwTransfer.FullRowSelect = True
        Me.lvwTransfer.Columns.Add("File", 200)
        Me.lvwTransfer.Columns.Add("Direction", 140)
        Me.lvwTransfer.Columns.Add("Progress", 70)
        Me.lvwTransfer.Columns.Add("Status", 150)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Height = 20
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "X"
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Size = New System.Drawing.Size(26, 26)
        Me.btnClose.Location = New System.Drawing.Point(570, 4)
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.TabStop = False
        Me.ClientSize = New System.Drawing.Size(600, 480)
        Me.Controls.Add(Me.mListView)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlText)
        Me.Controls.Add(Me.lvwTransfer)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Name = "frmAndroidFileBase"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlText.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlTop As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnSendText As System.Windows.Forms.Button
    Friend WithEvents lvwTransfer As System.Windows.Forms.ListView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
