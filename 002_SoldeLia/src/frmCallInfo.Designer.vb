<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallInfo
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
        Me.lblTitle = New quameVik.Components.tbLabel()
        Me.lblRemark = New quameVik.Components.tbLabel()
        Me.lblTimeFrom = New quameVik.Components.tbLabel()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.btnOk = New quameVik.Components.tbButton()
        Me.btnCallTo = New quameVik.Components.tbButton()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.pnlContent.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.picIcon)
        Me.pnlContent.Controls.Add(Me.lblTitle)
        Me.pnlContent.Controls.Add(Me.lblRemark)
        Me.pnlContent.Controls.Add(Me.lblTimeFrom)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Name = "pnlContent"
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(10, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("DejaVu Sans", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(68, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(220, 24)
        '
        'lblRemark
        '
        Me.lblRemark.Location = New System.Drawing.Point(68, 36)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(220, 20)
        '
        'lblTimeFrom
        '
        Me.lblTimeFrom.ForeColor = System.Drawing.Color.Gray
        Me.lblTimeFrom.Location = New System.Drawing.Point(68, 58)
        Me.lblTimeFrom.Name = "lblTimeFrom"
        Me.lblTimeFrom.Size = New System.Drawing.Size(220, 20)
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnCallTo)
        Me.pnlButton.Controls.Add(Me.btnOk)
        Me.pnlButton.Controls.Add(Me.btnClose)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(300, 34)
        '
        'btnOk
        '
        Me.btnOk.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 34)
        Me.btnOk.Text = "Message"
        '
        'btnCallTo
        '
        Me.btnCallTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCallTo.Name = "btnCallTo"
        Me.btnCallTo.Text = "Call back"
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 34)
        Me.btnClose.Text = "Close"
        '
        'frmCallInfo
        '
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCallInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.pnlContent.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents lblTimeFrom As quameVik.Components.tbLabel
    Friend WithEvents lblTitle As quameVik.Components.tbLabel
    Friend WithEvents picIcon As quameVik.Components.tbPictureBox
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnOk As quameVik.Components.tbButton
    Friend WithEvents btnCallTo As quameVik.Components.tbButton
    Friend WithEvents lblRemark As quameVik.Components.tbLabel
End Class
