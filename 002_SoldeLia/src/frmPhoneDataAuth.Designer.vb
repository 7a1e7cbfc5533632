<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhoneDataAuth
    Inherits SoldeLia.frmAirBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhoneDataAuth))
        Me.lblHowAuth = New quameVik.Components.tbLabel()
        Me.picHowAuth = New System.Windows.Forms.PictureBox()
        Me.lblHowAuthContent = New System.Windows.Forms.LinkLabel()
        Me.btnRetry = New quameVik.Components.tbButton()
        Me.lnkButtom = New System.Windows.Forms.LinkLabel()
        CType(Me.picHowAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHowAuth
        '
        Me.lblHowAuth.BackColor = System.Drawing.Color.Transparent
        Me.lblHowAuth.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblHowAuth.ForeColor = System.Drawing.Color.DimGray
        Me.lblHowAuth.Location = New System.Drawing.Point(129, 37)
        Me.lblHowAuth.Name = "lblHowAuth"
        Me.lblHowAuth.Size = New System.Drawing.Size(517, 251)
        Me.lblHowAuth.TabIndex = 0
        Me.lblHowAuth.Text = "Click ""File - Allow"" on the popup window of your device." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you are using Android 11, cli" &
    "ck ""Allow"" to approve."
        '
        'picHowAuth
        '
        Me.picHowAuth.Image = Global.SoldeLia.My.Resources.ResourceSharp240.img_phonedataauth_300x300
        Me.picHowAuth.Location = New System.Drawing.Point(0, 37)
        Me.picHowAuth.Name = "picHowAuth"
        Me.picHowAuth.Size = New System.Drawing.Size(960, 300)
        Me.picHowAuth.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picHowAuth.TabIndex = 2
        Me.picHowAuth.TabStop = False
        '
        'lblHowAuthContent
        '
        Me.lblHowAuthContent.BackColor = System.Drawing.Color.Transparent
        Me.lblHowAuthContent.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblHowAuthContent.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblHowAuthContent.LinkArea = New System.Windows.Forms.LinkArea(35, 42)
        Me.lblHowAuthContent.LinkBehavior = System.Windows.Forms.LinkBehavior.SystemDefault
        Me.lblHowAuthContent.LinkColor = System.Drawing.Color.DodgerBlue
        Me.lblHowAuthContent.Location = New System.Drawing.Point(206, 290)
        Me.lblHowAuthContent.Name = "lblHowAuthContent"
        Me.lblHowAuthContent.Size = New System.Drawing.Size(639, 81)
        Me.lblHowAuthContent.TabIndex = 3
        Me.lblHowAuthContent.TabStop = True
        Me.lblHowAuthContent.Text = resources.GetString("lblHowAuthContent.Text")
        '
        'btnRetry
        '
        Me.btnRetry.BackColor = System.Drawing.Color.Transparent
        Me.btnRetry.FlatAppearance.BorderSize = 0
        Me.btnRetry.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnRetry.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnRetry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRetry.Image = Nothing
        Me.btnRetry.Location = New System.Drawing.Point(389, 487)
        Me.btnRetry.Name = "btnRetry"
        Me.btnRetry.Size = New System.Drawing.Size(173, 40)
        Me.btnRetry.TabIndex = 5
        Me.btnRetry.Text = "Retry"
        Me.btnRetry.UseVisualStyleBackColor = False
        '
        'lnkButtom
        '
        Me.lnkButtom.ActiveLinkColor = System.Drawing.Color.DodgerBlue
        Me.lnkButtom.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lnkButtom.LinkArea = New System.Windows.Forms.LinkArea(0, 6)
        Me.lnkButtom.LinkBehavior = System.Windows.Forms.LinkBehavior.SystemDefault
        Me.lnkButtom.LinkColor = System.Drawing.Color.DodgerBlue
        Me.lnkButtom.Location = New System.Drawing.Point(331, 431)
        Me.lnkButtom.Name = "lnkButtom"
        Me.lnkButtom.Size = New System.Drawing.Size(314, 24)
        Me.lnkButtom.TabIndex = 6
        Me.lnkButtom.TabStop = True
        Me.lnkButtom.Text = "How to enable File - Allow?"
        Me.lnkButtom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPhoneDataAuth
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(960, 559)
        Me.Controls.Add(Me.lnkButtom)
        Me.Controls.Add(Me.btnRetry)
        Me.Controls.Add(Me.lblHowAuthContent)
        Me.Controls.Add(Me.picHowAuth)
        Me.Controls.Add(Me.lblHowAuth)
        Me.Name = "frmPhoneDataAuth"
        CType(Me.picHowAuth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHowAuth As quameVik.Components.tbLabel
    Friend WithEvents picHowAuth As System.Windows.Forms.PictureBox
    Friend WithEvents lblHowAuthContent As System.Windows.Forms.LinkLabel
    Friend WithEvents btnRetry As quameVik.Components.tbButton
    Friend WithEvents lnkButtom As System.Windows.Forms.LinkLabel
End Class
