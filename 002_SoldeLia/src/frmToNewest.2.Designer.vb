<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToNewest
    Inherits SoldeLia.frmPngBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblTitleHint = New System.Windows.Forms.Label()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.lblHint1 = New System.Windows.Forms.Label()
        Me.btnGooglePlay = New quameVik.Components.tbButton()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.lblHint2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.lblHint3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.tlpMain.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnl3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnclose.Location = New System.Drawing.Point(470, 6)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(24, 24)
        Me.btnclose.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(20, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(440, 24)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitleHint
        '
        Me.lblTitleHint.Location = New System.Drawing.Point(20, 40)
        Me.lblTitleHint.Name = "lblTitleHint"
        Me.lblTitleHint.Size = New System.Drawing.Size(460, 30)
        Me.lblTitleHint.TabIndex = 2
        Me.lblTitleHint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.pnl1, 0, 0)
        Me.tlpMain.Controls.Add(Me.pnl2, 0, 1)
        Me.tlpMain.Controls.Add(Me.pnl3, 0, 2)
        Me.tlpMain.Location = New System.Drawing.Point(20, 80)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 3
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.tlpMain.Size = New System.Drawing.Size(460, 300)
        Me.tlpMain.TabIndex = 3
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.btnGooglePlay)
        Me.pnl1.Controls.Add(Me.lblHint1)
        Me.pnl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.TabIndex = 0
        '
        'lblHint1
        '
        Me.lblHint1.Location = New System.Drawing.Point(0, 5)
        Me.lblHint1.Name = "lblHint1"
        Me.lblHint1.Size = New System.Drawing.Size(460, 40)
        Me.lblHint1.TabIndex = 0
        '
        'btnGooglePlay
        '
        Me.btnGooglePlay.Location = New System.Drawing.Point(0, 55)
        Me.btnGooglePlay.Name = "btnGooglePlay"
        Me.btnGooglePlay.Size = New System.Drawing.Size(200, 32)
        Me.btnGooglePlay.TabIndex = 1
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.PictureBox1)
        Me.pnl2.Controls.Add(Me.lblHint2)
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl2.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.TabIndex = 1
        '
        'lblHint2
        '
        Me.lblHint2.Location = New System.Drawing.Point(40, 5)
        Me.lblHint2.Name = "lblHint2"
        Me.lblHint2.Size = New System.Drawing.Size(420, 40)
        Me.lblHint2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(0, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'pnl3
        '
        Me.pnl3.Controls.Add(Me.PictureBox2)
        Me.pnl3.Controls.Add(Me.lblHint3)
        Me.pnl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl3.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.TabIndex = 2
        '
        'lblHint3
        '
        Me.lblHint3.Location = New System.Drawing.Point(40, 5)
        Me.lblHint3.Name = "lblHint3"
        Me.lblHint3.Size = New System.Drawing.Size(420, 40)
        Me.lblHint3.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(0, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(180, 400)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 36)
        Me.btnOK.TabIndex = 4
        '
        'frmToNewest
        '
        Me.ClientSize = New System.Drawing.Size(500, 460)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.lblTitleHint)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnclose)
        Me.Name = "frmToNewest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmToNewest"
        Me.tlpMain.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.pnl3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
