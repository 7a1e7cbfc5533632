Imports quameVik.Components

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAbout
    Inherits tbBaseGuiForm

    '窗体重写了 Dispose 以清理组件列表。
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
    '可以使用 Windows 窗体设计器修改它的。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblAbout = New System.Windows.Forms.Label()
        Me.btnHelp = New tbButton()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.btnUpdate = New tbButton()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.btnFeedback = New tbButton()
        Me.btnOfficialWebsite = New tbButton()
        Me.btnPrivacyPolicy = New tbButton()
        Me.lblContext = New System.Windows.Forms.LinkLabel()
        Me.lblReserved = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTitle, lblVersion, lblAbout
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblTitle.Location = New System.Drawing.Point(20, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(340, 28)
        Me.lblTitle.Text = "About"
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lblVersion.Location = New System.Drawing.Point(20, 52)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(340, 20)
        Me.lblVersion.Text = ""
        Me.lblAbout.Location = New System.Drawing.Point(20, 76)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(340, 36)
        Me.lblAbout.Text = ""
        '
        'btnHelp, btnUpdate, btnFeedback with their captions
        '
        Me.btnHelp.Location = New System.Drawing.Point(20, 120)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(110, 26)
        Me.btnHelp.Text = "Help"
        Me.lblHelp.Location = New System.Drawing.Point(140, 124)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(220, 20)
        Me.lblHelp.Text = ""
        Me.btnUpdate.Location = New System.Drawing.Point(20, 152)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(110, 26)
        Me.btnUpdate.Text = "Check for updates"
        Me.lblUpdate.Location = New System.Drawing.Point(140, 156)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(220, 20)
        Me.lblUpdate.Text = ""
        Me.btnFeedback.Location = New System.Drawing.Point(20, 184)
        Me.btnFeedback.Name = "btnFeedback"
        Me.btnFeedback.Size = New System.Drawing.Size(110, 26)
        Me.btnFeedback.Text = "Feedback"
        '
        'btnOfficialWebsite, btnPrivacyPolicy, lblContext, lblReserved
        '
        Me.btnOfficialWebsite.Location = New System.Drawing.Point(20, 222)
        Me.btnOfficialWebsite.Name = "btnOfficialWebsite"
        Me.btnOfficialWebsite.Size = New System.Drawing.Size(110, 26)
        Me.btnOfficialWebsite.Text = "Website"
        Me.btnPrivacyPolicy.Location = New System.Drawing.Point(140, 222)
        Me.btnPrivacyPolicy.Name = "btnPrivacyPolicy"
        Me.btnPrivacyPolicy.Size = New System.Drawing.Size(110, 26)
        Me.btnPrivacyPolicy.Text = "Privacy policy"
        Me.lblContext.Location = New System.Drawing.Point(20, 256)
        Me.lblContext.Name = "lblContext"
        Me.lblContext.Size = New System.Drawing.Size(340, 20)
        Me.lblContext.Text = ""
        Me.lblReserved.ForeColor = System.Drawing.Color.Gray
        Me.lblReserved.Location = New System.Drawing.Point(20, 280)
        Me.lblReserved.Name = "lblReserved"
        Me.lblReserved.Size = New System.Drawing.Size(340, 20)
        Me.lblReserved.Text = ""
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(380, 310)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblAbout)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.btnFeedback)
        Me.Controls.Add(Me.btnOfficialWebsite)
        Me.Controls.Add(Me.btnPrivacyPolicy)
        Me.Controls.Add(Me.lblContext)
        Me.Controls.Add(Me.lblReserved)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnOfficialWebsite As tbButton
    Friend WithEvents btnPrivacyPolicy As tbButton
    Friend WithEvents lblReserved As System.Windows.Forms.Label
    Friend WithEvents lblContext As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHelp As tbButton
    Friend WithEvents btnUpdate As tbButton
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents btnFeedback As tbButton
End Class
