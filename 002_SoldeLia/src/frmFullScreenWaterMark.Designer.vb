<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFullScreenWaterMark
    Inherits quameVik.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFullScreenWaterMark))
        cmsListening = New quameVik.Components.tbContextMenuStrip()
        tlpMain = New TableLayoutPanel()
        PictureBox1 = New PictureBox()
        TbPanel1 = New quameVik.Components.tbPanel()
        TbPanel2 = New quameVik.Components.tbPanel()
        picTitle = New PictureBox()
        lblDeviceName = New quameVik.Components.tbLabel()
        tlpMain.SuspendLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' cmsListening
        ' 
        cmsListening.Name = "cmsListening"
        cmsListening.Size = New Size(61, 4)
        ' 
        ' tlpMain
        ' 
        tlpMain.ColumnCount = 1
        tlpMain.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        tlpMain.Controls.Add(PictureBox1, 0, 2)
        tlpMain.Controls.Add(TbPanel1, 0, 1)
        tlpMain.Controls.Add(TbPanel2, 0, 3)
        tlpMain.Controls.Add(picTitle, 0, 0)
        tlpMain.Dock = DockStyle.Fill
        tlpMain.Location = New Point(0, 0)
        tlpMain.Name = "tlpMain"
        tlpMain.RowCount = 4
        tlpMain.RowStyles.Add(New RowStyle())
        tlpMain.RowStyles.Add(New RowStyle())
        tlpMain.RowStyles.Add(New RowStyle())
        tlpMain.RowStyles.Add(New RowStyle())
        tlpMain.Size = New Size(602, 596)
        tlpMain.TabIndex = 5
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = My.Resources.Resources.prameter_set_guide
        PictureBox1.Location = New Point(0, 70)
        PictureBox1.Margin = New Padding(0)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(602, 400)
        PictureBox1.TabIndex = 1
        PictureBox1.TabStop = False
        ' 
        ' TbPanel1
        ' 
        TbPanel1.BackColor = Color.FromArgb(CByte(247), CByte(247), CByte(247))
        TbPanel1.BackgroundColor = Color.FromArgb(CByte(247), CByte(247), CByte(247))
        TbPanel1.BorderColor = Color.FromArgb(CByte(178), CByte(178), CByte(178))
        TbPanel1.BorderSize = 1
        TbPanel1.Dock = DockStyle.Fill
        TbPanel1.Location = New Point(1, 39)
        TbPanel1.Margin = New Padding(1, 10, 1, 0)
        TbPanel1.Name = "TbPanel1"
        TbPanel1.Size = New Size(600, 30)
        TbPanel1.TabIndex = 2
        TbPanel1.Visible = False
        ' 
        ' TbPanel2
        ' 
        TbPanel2.BackColor = Color.FromArgb(CByte(247), CByte(247), CByte(247))
        TbPanel2.BackgroundColor = Color.FromArgb(CByte(247), CByte(247), CByte(247))
        TbPanel2.BorderColor = Color.FromArgb(CByte(178), CByte(178), CByte(178))
        TbPanel2.BorderSize = 1
        TbPanel2.Dock = DockStyle.Fill
        TbPanel2.Location = New Point(1, 576)
        TbPanel2.Margin = New Padding(1, 10, 1, 0)
        TbPanel2.Name = "TbPanel2"
        TbPanel2.Size = New Size(600, 20)
        TbPanel2.TabIndex = 3
        ' 
        ' picTitle
        ' 
        picTitle.Dock = DockStyle.Fill
        picTitle.Location = New Point(1, 1)
        picTitle.Margin = New Padding(1)
        picTitle.Name = "picTitle"
        picTitle.Size = New Size(600, 28)
        picTitle.TabIndex = 4
        picTitle.TabStop = False
        ' 
        ' lblDeviceName
        ' 
        lblDeviceName.AutoSize = True
        lblDeviceName.ForeColor = SystemColors.ButtonFace
        lblDeviceName.Location = New Point(0, 0)
        lblDeviceName.Name = "lblDeviceName"
        lblDeviceName.Size = New Size(0, 12)
        lblDeviceName.TabIndex = 1
        lblDeviceName.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' frmFullScreenWaterMark
        ' 
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(602, 596)
        Controls.Add(tlpMain)
        Font = New Font("微软雅黑", 9F)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "frmFullScreenWaterMark"
        StartPosition = FormStartPosition.Manual
        Text = "提示"
        tlpMain.ResumeLayout(False)
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)

    End Sub
    Friend WithEvents cmsListening As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TbPanel1 As quameVik.Components.tbPanel
    Friend WithEvents TbPanel2 As quameVik.Components.tbPanel
    Friend WithEvents picTitle As PictureBox
    Friend WithEvents lblDeviceName As quameVik.Components.tbLabel
End Class
