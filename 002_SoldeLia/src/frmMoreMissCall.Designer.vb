<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoreMissCall
    Inherits frmMsgBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.picIcon = New quameVik.Components.tbPictureBox()
        Me.lblTimeFrom = New quameVik.Components.tbLabel()
        Me.lblMissCount = New System.Windows.Forms.LinkLabel()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.btnClearAll = New quameVik.Components.tbButton()
        Me.pnlContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.picIcon)
        Me.pnlContent.Controls.Add(Me.lblTimeFrom)
        Me.pnlContent.Controls.Add(Me.lblMissCount)
        Me.pnlContent.Controls.Add(Me.btnClose)
        Me.pnlContent.Controls.Add(Me.btnClearAll)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Name = "pnlContent"
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(10, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        '
        'lblTimeFrom
        '
        Me.lblTimeFrom.ForeColor = System.Drawing.Color.Gray
        Me.lblTimeFrom.Location = New System.Drawing.Point(68, 20)
        Me.lblTimeFrom.Name = "lblTimeFrom"
        Me.lblTimeFrom.Size = New System.Drawing.Size(220, 20)
        '
        'lblMissCount
        '
        Me.lblMissCount.Location = New System.Drawing.Point(68, 44)
        Me.lblMissCount.Name = "lblMissCount"
        Me.lblMissCount.Size = New System.Drawing.Size(200, 20)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(220, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 26)
        Me.btnClose.Text = "Close"
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(140, 80)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(75, 26)
        Me.btnClearAll.Text = "Clear all"
        '
        'frmMoreMissCall
        '
        Me.ClientSize = New System.Drawing.Size(300, 110)
        Me.Controls.Add(Me.pnlContent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMoreMissCall"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.pnlContent.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents lblMissCount As System.Windows.Forms.LinkLabel
    Friend WithEvents picIcon As quameVik.Components.tbPictureBox
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents btnClearAll As quameVik.Components.tbButton
    Friend WithEvents lblTimeFrom As quameVik.Components.tbLabel
End Class
