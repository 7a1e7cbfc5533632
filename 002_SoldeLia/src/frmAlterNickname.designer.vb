<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlterNickname
    Inherits quameVik.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.picAlterNickname = New System.Windows.Forms.PictureBox()
        Me.lblAlterNickname = New System.Windows.Forms.Label()
        Me.txtAlterNickname = New System.Windows.Forms.TextBox()
        Me.btnSave = New quameVik.Components.tbButton()
        Me.btnSkip = New System.Windows.Forms.LinkLabel()
        Me.lblNickname = New System.Windows.Forms.Label()
        Me.pnlNickname = New System.Windows.Forms.Panel()
        Me.timAlterNicknameFocus = New System.Windows.Forms.Timer(Me.components)
        Me.lblAlterFailure = New System.Windows.Forms.Label()
        CType(Me.picAlterNickname, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picAlterNickname
        '
        Me.picAlterNickname.Image = Global.SoldeLia.My.Resources.Resources.MainMenu_Login
        Me.picAlterNickname.Location = New System.Drawing.Point(128, 35)
        Me.picAlterNickname.Name = "picAlterNickname"
        Me.picAlterNickname.Size = New System.Drawing.Size(60, 60)
        Me.picAlterNickname.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picAlterNickname.TabIndex = 0
        Me.picAlterNickname.TabStop = False
        '
        'lblAlterNickname
        '
        Me.lblAlterNickname.AutoSize = True
        Me.lblAlterNickname.Location = New System.Drawing.Point(46, 116)
        Me.lblAlterNickname.Name = "lblAlterNickname"
        Me.lblAlterNickname.Size = New System.Drawing.Size(229, 12)
        Me.lblAlterNickname.TabIndex = 1
        Me.lblAlterNickname.Text = "What do you want people to call you?"
        '
        'txtAlterNickname
        '
        Me.txtAlterNickname.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.txtAlterNickname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAlterNickname.Location = New System.Drawing.Point(51, 173)
        Me.txtAlterNickname.Name = "txtAlterNickname"
        Me.txtAlterNickname.Size = New System.Drawing.Size(219, 14)
        Me.txtAlterNickname.TabIndex = 0
        Me.txtAlterNickname.Text = "Enter nickname"
        Me.txtAlterNickname.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(95, 285)
        Me.btnSave.MaximumBack = Global.SoldeLia.My.Resources.Resources.ButtonOK
        Me.btnSave.MinimumBack = Global.SoldeLia.My.Resources.Resources.buttonoff
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 35)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnSkip
        '
        Me.btnSkip.AutoSize = True
        Me.btnSkip.BackColor = System.Drawing.Color.Transparent
        Me.btnSkip.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSkip.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.btnSkip.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.btnSkip.Location = New System.Drawing.Point(160, 346)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(29, 12)
        Me.btnSkip.TabIndex = 3
        Me.btnSkip.TabStop = True
        Me.btnSkip.Text = "Skip"
        Me.btnSkip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNickname
        '
        Me.lblNickname.AutoSize = True
        Me.lblNickname.BackColor = System.Drawing.Color.Transparent
        Me.lblNickname.ForeColor = System.Drawing.Color.Gray
        Me.lblNickname.Location = New System.Drawing.Point(51, 156)
        Me.lblNickname.Name = "lblNickname"
        Me.lblNickname.Size = New System.Drawing.Size(53, 12)
        Me.lblNickname.TabIndex = 4
        Me.lblNickname.Text = "Nickname"
        '
        'pnlNickname
        '
        Me.pnlNickname.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.pnlNickname.Location = New System.Drawing.Point(51, 189)
        Me.pnlNickname.Name = "pnlNickname"
        Me.pnlNickname.Size = New System.Drawing.Size(219, 2)
        Me.pnlNickname.TabIndex = 99999
        Me.pnlNickname.Visible = False
        '
        'timAlterNicknameFocus
        '
        '
        'lblAlterFailure
        '
        Me.lblAlterFailure.Image = Global.SoldeLia.My.Resources.Resources.alert
        Me.lblAlterFailure.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlterFailure.Location = New System.Drawing.Point(46, 237)
        Me.lblAlterFailure.Name = "lblAlterFailure"
        Me.lblAlterFailure.Size = New System.Drawing.Size(231, 12)
        Me.lblAlterFailure.TabIndex = 99999
        Me.lblAlterFailure.Text = "Nickname already in use. Please try another one"
        Me.lblAlterFailure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlterFailure.Visible = False
        '
        'frmAlterNickname
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackImage = Global.SoldeLia.My.Resources.Resources.PopuWindow_White
        Me.BackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(320, 450)
        Me.Controls.Add(Me.lblAlterFailure)
        Me.Controls.Add(Me.pnlNickname)
        Me.Controls.Add(Me.lblNickname)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtAlterNickname)
        Me.Controls.Add(Me.lblAlterNickname)
        Me.Controls.Add(Me.picAlterNickname)
        Me.Name = "frmAlterNickname"
        Me.Text = "frmAlterNickname"
        CType(Me.picAlterNickname, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picAlterNickname As System.Windows.Forms.PictureBox
    Friend WithEvents lblAlterNickname As System.Windows.Forms.Label
    Friend WithEvents txtAlterNickname As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As quameVik.Components.tbButton
    Friend WithEvents btnSkip As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNickname As System.Windows.Forms.Label
    Friend WithEvents pnlNickname As System.Windows.Forms.Panel
    Friend WithEvents timAlterNicknameFocus As System.Windows.Forms.Timer
    Friend WithEvents lblAlterFailure As System.Windows.Forms.Label
End Class
