<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToNewest
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblTitleHint = New System.Windows.Forms.Label()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGooglePlay = New quameVik.Components.tbButton()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.lblHint2 = New System.Windows.Forms.Label()
        Me.lblHint1 = New System.Windows.Forms.Label()
        Me.lblHint3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.tlpMain.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.btnclose.CauseValidation = False
        Me.btnclose.FlatAppearance.BorderSize = 0
        Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose.ForeColor = System.Drawing.Color.White
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resource.btn_close_dontNotify_Normal
        Me.btnclose.Location = New System.Drawing.Point(504, 0)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(35, 35)
        Me.btnclose.TabIndex = 0
        Me.btnclose.TabStop = False
        Me.btnclose.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 22.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 40)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(539, 36)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "The Current Version Is Not Supported"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleHint
        '
        Me.lblTitleHint.AutoSize = True
        Me.lblTitleHint.Font = New System.Drawing.Font("Arial", 13.0!)
        Me.lblTitleHint.Location = New System.Drawing.Point(205, 79)
        Me.lblTitleHint.Name = "lblTitleHint"
        Me.lblTitleHint.Size = New System.Drawing.Size(132, 21)
        Me.lblTitleHint.TabIndex = 5
        Me.lblTitleHint.Text = "Reasons And Fix"
        Me.lblTitleHint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.06796!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.09709!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.83495!))
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpMain.Location = New System.Drawing.Point(0, 115)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 1
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Size = New System.Drawing.Size(539, 323)
        Me.tlpMain.TabIndex = 6
        '
        'btnGooglePlay
        '
        Me.btnGooglePlay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGooglePlay.Image = Global.SoldeLia.My.Resources.Resource.btn_GooglePlay_Normal
        Me.btnGooglePlay.Location = New System.Drawing.Point(175, 507)
        Me.btnGooglePlay.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGooglePlay.Name = "btnGooglePlay"
        Me.btnGooglePlay.Size = New System.Drawing.Size(77, 80)
        Me.btnGooglePlay.TabIndex = 23
        '
        'pnl3
        '
        Me.pnl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.pnl3.Location = New System.Drawing.Point(-3, 448)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(558, 1)
        Me.pnl3.TabIndex = 0
        '
        'pnl2
        '
        Me.pnl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnl2.BackColor = System.Drawing.Color.DimGray
        Me.pnl2.Location = New System.Drawing.Point(-3, 447)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(558, 1)
        Me.pnl2.TabIndex = 0
        '
        'pnl1
        '
        Me.pnl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnl1.Location = New System.Drawing.Point(-3, 446)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(558, 138)
        Me.pnl1.TabIndex = 15
        '
        'lblHint2
        '
        Me.lblHint2.AutoSize = True
        Me.lblHint2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHint2.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lblHint2.Location = New System.Drawing.Point(0, 753)
        Me.lblHint2.Name = "lblHint2"
        Me.lblHint2.Size = New System.Drawing.Size(539, 19)
        Me.lblHint2.TabIndex = 21
        Me.lblHint2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHint2.Visible = False
        '
        'lblHint1
        '
        Me.lblHint1.AutoSize = True
        Me.lblHint1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHint1.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lblHint1.Location = New System.Drawing.Point(0, 734)
        Me.lblHint1.Name = "lblHint1"
        Me.lblHint1.Size = New System.Drawing.Size(539, 19)
        Me.lblHint1.TabIndex = 18
        Me.lblHint1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHint3
        '
        Me.lblHint3.AutoSize = True
        Me.lblHint3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHint3.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lblHint3.Location = New System.Drawing.Point(0, 772)
        Me.lblHint3.Name = "lblHint3"
        Me.lblHint3.Size = New System.Drawing.Size(539, 19)
        Me.lblHint3.TabIndex = 23
        Me.lblHint3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHint3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.PictureBox1.Location = New System.Drawing.Point(-1, 513)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(146, 1)
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.PictureBox2.Location = New System.Drawing.Point(390, 513)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(149, 1)
        Me.PictureBox2.TabIndex = 45
        Me.PictureBox2.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(67, 606)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(405, 45)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'frmToNewest
        '
        Me.ClientSize = New System.Drawing.Size(539, 828)
        Me.Controls.Add(Me.lblTitleHint)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.lblHint3)
        Me.Controls.Add(Me.lblHint1)
        Me.Controls.Add(Me.lblHint2)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnGooglePlay)
        Me.Controls.Add(Me.pnl3)
        Me.Controls.Add(Me.pnl2)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnOK)
        Me.FormMode = SoldeLia.SoldeLiaType.Screening
        Me.Name = "frmToNewest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmToNewest"
        Me.tlpMain.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblTitleHint As System.Windows.Forms.Label
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnGooglePlay As quameVik.Components.tbButton
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents lblHint2 As System.Windows.Forms.Label
    Friend WithEvents lblHint1 As System.Windows.Forms.Label
    Friend WithEvents lblHint3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As quameVik.Components.tbButton
End Class
