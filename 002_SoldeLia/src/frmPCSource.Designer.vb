<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPCSource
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPCSource))
        Me.pnlConnectionCode = New quameVik.CoreModule.skPanel()
        Me.btnHistory = New quameVik.Components.tbButton()
        Me.picVerticalSeperator = New System.Windows.Forms.PictureBox()
        Me.picSeperator = New System.Windows.Forms.PictureBox()
        Me.lblGuide = New quameVik.CoreModule.skLabel()
        Me.pnlConnection = New quameVik.CoreModule.skPanel()
        Me.picConnecting = New quameVik.CoreModule.skPictureBox()
        Me.skPicShare = New quameVik.CoreModule.skPictureBox()
        Me.SkPanel1 = New quameVik.CoreModule.skPanel()
        Me.lblConnecting = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lnkLiving = New System.Windows.Forms.LinkLabel()
        Me.pnlLivingRoom = New quameVik.CoreModule.skPanel()
        Me.btnReturn = New quameVik.Components.tbButton()
        Me.btnCreate = New quameVik.Components.tbButton()
        Me.lblCast_PClive_Title = New System.Windows.Forms.Label()
        Me.livingPicBox = New quameVik.CoreModule.skPictureBox()
        Me.lblCast_PClive_Content = New quameVik.CoreModule.skLabel()
        Me.btnStop = New quameVik.Components.tbButton()
        Me.lblScreenTime = New System.Windows.Forms.Label()
        Me.btnClearer = New quameVik.Components.tbButton()
        Me.txtCode = New quameVik.CoreModule.skTextBox()
        Me.pnlCode = New quameVik.CoreModule.skPanel()
        DirectCast(Me.picVerticalSeperator, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.picSeperator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.skPicShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.livingPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlConnectionCode
        '
        Me.pnlConnectionCode.BackColor = System.Drawing.Color.Transparent
        Me.pnlConnectionCode.Border.Bottom = False
        Me.pnlConnectionCode.Location = New System.Drawing.Point(473, 225)
        Me.pnlConnectionCode.Name = "pnlConnectionCode"
        Me.pnlConnectionCode.Size = New System.Drawing.Size(300, 40)
        Me.pnlConnectionCode.TabIndex = 12
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnHistory.BackgroundImage = Global.SoldeLia.My.Resources.Resources.Btn_History
        Me.btnHistory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHistory.Location = New System.Drawing.Point(1092, 292)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(48, 48)
        Me.btnHistory.TabIndex = 2
        Me.btnHistory.Text = "History"
        Me.btnHistory.UseMnemonic = False
        '
        'picVerticalSeperator
        '
        Me.picVerticalSeperator.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.picVerticalSeperator.BackColor = System.Drawing.Color.Transparent
        Me.picVerticalSeperator.Location = New System.Drawing.Point(811, 45)
        Me.picVerticalSeperator.Name = "picVerticalSeperator"
        Me.picVerticalSeperator.Size = New System.Drawing.Size(1, 353)
        Me.picVerticalSeperator.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picVerticalSeperator.TabIndex = 74
        Me.picVerticalSeperator.TabStop = False
        '
        'picSeperator
        '
        Me.picSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSeperator.BackColor = System.Drawing.Color.Transparent
        Me.picSeperator.Location = New System.Drawing.Point(0, 507)
        Me.picSeperator.Name = "picSeperator"
        Me.picSeperator.Size = New System.Drawing.Size(1246, 1)
        Me.picSeperator.TabIndex = 74
        Me.picSeperator.TabStop = False
        '
        'lblGuide
        '
        Me.lblGuide.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGuide.BackColor = System.Drawing.Color.Transparent
        Me.lblGuide.ForeColor = System.Drawing.Color.Black
        Me.lblGuide.Location = New System.Drawing.Point(0, 0)
        Me.lblGuide.Name = "lblGuide"
        Me.lblGuide.Size = New System.Drawing.Size(811, 507)
        Me.lblGuide.TabIndex = 77
        Me.lblGuide.Text = resources.GetString("lblGuide.Text")
        '
        'pnlConnection
        '
        Me.pnlConnection.BackColor = System.Drawing.Color.Transparent
        Me.pnlConnection.Location = New System.Drawing.Point(472, 71)
        Me.pnlConnection.Name = "pnlConnection"
        Me.pnlConnection.Size = New System.Drawing.Size(300, 40)
        Me.pnlConnection.TabIndex = 78
        '
        'picConnecting
        '
        Me.picConnecting.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picConnecting.BackColor = System.Drawing.Color.Transparent
        Me.picConnecting.BackgroundImage = CType(resources.GetObject("picConnecting.BackgroundImage"), System.Drawing.Image)
        Me.picConnecting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picConnecting.Location = New System.Drawing.Point(593, 285)
        Me.picConnecting.Name = "picConnecting"
        Me.picConnecting.Size = New System.Drawing.Size(64, 64)
        Me.picConnecting.TabIndex = 75
        Me.picConnecting.TabStop = False
        '
        'skPicShare
        '
        Me.skPicShare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.skPicShare.BackColor = System.Drawing.Color.Transparent
        Me.skPicShare.Location = New System.Drawing.Point(562, 400)
        Me.skPicShare.Name = "skPicShare"
        Me.skPicShare.Size = New System.Drawing.Size(64, 64)
        Me.skPicShare.TabIndex = 109
        Me.skPicShare.TabStop = False
        '
        'SkPanel1
        '
        Me.SkPanel1.BackColor = System.Drawing.Color.Transparent
        Me.SkPanel1.Border.Bottom = False
        Me.SkPanel1.Location = New System.Drawing.Point(471, 126)
        Me.SkPanel1.Name = "SkPanel1"
        Me.SkPanel1.Size = New System.Drawing.Size(300, 40)
        Me.SkPanel1.TabIndex = 11
        '
        'lblConnecting
        '
        Me.lblConnecting.AutoSize = True
        Me.lblConnecting.BackColor = System.Drawing.Color.Transparent
        Me.lblConnecting.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnecting.ForeColor = System.Drawing.Color.Black
        Me.lblConnecting.Location = New System.Drawing.Point(589, 357)
        Me.lblConnecting.Name = "lblConnecting"
        Me.lblConnecting.Size = New System.Drawing.Size(71, 24)
        Me.lblConnecting.TabIndex = 79
        Me.lblConnecting.Text = "Connc..."
        '
        'lblTitle
        '
        Me.lblTitle.AllowDrop = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 15.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(471, 174)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(300, 36)
        Me.lblTitle.TabIndex = 92
        Me.lblTitle.Text = "Enter the Code on your Android device"
        '
        'lnkLiving
        '
        Me.lnkLiving.AutoSize = True
        Me.lnkLiving.LinkVisited = True
        Me.lnkLiving.Location = New System.Drawing.Point(731, 774)
        Me.lnkLiving.Name = "lnkLiving"
        Me.lnkLiving.Size = New System.Drawing.Size(0, 13)
        Me.lnkLiving.TabIndex = 99
        '
        'pnlLivingRoom
        '
        Me.pnlLivingRoom.BackColor = System.Drawing.Color.Transparent
        Me.pnlLivingRoom.Location = New System.Drawing.Point(1012, 770)
        Me.pnlLivingRoom.Name = "pnlLivingRoom"
        Me.pnlLivingRoom.Size = New System.Drawing.Size(230, 16)
        Me.pnlLivingRoom.TabIndex = 101
        '
        'btnReturn
        '
        Me.btnReturn.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnReturn.BackgroundImage = Global.SoldeLia.My.Resources.Resources.Btn_Return
        Me.btnReturn.Location = New System.Drawing.Point(1101, 371)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(50, 50)
        Me.btnReturn.TabIndex = 110
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCreate.BackgroundImage = Global.SoldeLia.My.Resources.Resources.Btn_Create
        Me.btnCreate.Location = New System.Drawing.Point(1011, 371)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(50, 50)
        Me.btnCreate.TabIndex = 109
        Me.btnCreate.Text = "Create"
        '
        'lblCast_PClive_Title
        '
        Me.lblCast_PClive_Title.AutoSize = True
        Me.lblCast_PClive_Title.BackColor = System.Drawing.Color.Transparent
        Me.lblCast_PClive_Title.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.lblCast_PClive_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCast_PClive_Title.Location = New System.Drawing.Point(854, 406)
        Me.lblCast_PClive_Title.Name = "lblCast_PClive_Title"
        Me.lblCast_PClive_Title.Size = New System.Drawing.Size(121, 21)
        Me.lblCast_PClive_Title.TabIndex = 108
        Me.lblCast_PClive_Title.Text = "This PC lives at"
        '
        'livingPicBox
        '
        Me.livingPicBox.BackColor = System.Drawing.Color.Transparent
        Me.livingPicBox.Location = New System.Drawing.Point(1012, 762)
        Me.livingPicBox.Name = "livingPicBox"
        Me.livingPicBox.Size = New System.Drawing.Size(208, 50)
        Me.livingPicBox.TabIndex = 107
        Me.livingPicBox.TabStop = False
        '
        'lblCast_PClive_Content
        '
        Me.lblCast_PClive_Content.BackColor = System.Drawing.Color.Transparent
        Me.lblCast_PClive_Content.ForeColor = System.Drawing.Color.Black
        Me.lblCast_PClive_Content.Location = New System.Drawing.Point(1011, 432)
        Me.lblCast_PClive_Content.Name = "lblCast_PClive_Content"
        Me.lblCast_PClive_Content.ReadOnly = True
        Me.lblCast_PClive_Content.Size = New System.Drawing.Size(235, 20)
        Me.lblCast_PClive_Content.TabIndex = 104
        Me.lblCast_PClive_Content.TabStop = False
        Me.lblCast_PClive_Content.Text = "http://"
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.Transparent
        Me.btnStop.BackgroundImage = CType(resources.GetObject("btnStop.BackgroundImage"), System.Drawing.Image)
        Me.btnStop.Location = New System.Drawing.Point(535, 5)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(330, 50)
        Me.btnStop.TabIndex = 133
        Me.btnStop.Text = "Stop sharing"
        Me.btnStop.Visible = False
        '
        'lblScreenTime
        '
        Me.lblScreenTime.BackColor = System.Drawing.Color.Transparent
        Me.lblScreenTime.ForeColor = System.Drawing.Color.Black
        Me.lblScreenTime.Location = New System.Drawing.Point(16, 771)
        Me.lblScreenTime.Name = "lblScreenTime"
        Me.lblScreenTime.Size = New System.Drawing.Size(128, 17)
        Me.lblScreenTime.TabIndex = 136
        Me.lblScreenTime.Text = "Time:0.00"
        '
        'btnClearer
        '
        Me.btnClearer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClearer.BackgroundImage = CType(resources.GetObject("btnClearer.BackgroundImage"), System.Drawing.Image)
        Me.btnClearer.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.btnClearer.Location = New System.Drawing.Point(1126, 304)
        Me.btnClearer.Name = "btnClearer"
        Me.btnClearer.Size = New System.Drawing.Size(24, 24)
        Me.btnClearer.TabIndex = 151
        Me.btnClearer.Visible = False
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.Transparent
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.CharacterSpacing = 3.0!
        Me.txtCode.DefaultText = Nothing
        Me.txtCode.ErrorMessage = Nothing
        Me.txtCode.ErrorMessageVisible = True
        Me.txtCode.Font = New System.Drawing.Font("Arial", 15.0!)
        Me.txtCode.FontColor = System.Drawing.Color.Black
        Me.txtCode.LinkType = quameVik.CoreModule.skTextBox.LinkTypes.LeftFloating_Green
        Me.txtCode.Location = New System.Drawing.Point(497, 71)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCode.Padding = New System.Windows.Forms.Padding(5, 2, 2, 2)
        Me.txtCode.ReadOnly = False
        Me.txtCode.Size = New System.Drawing.Size(300, 30)
        Me.txtCode.TabIndex = 0
        Me.txtCode.TabStop = True
        Me.txtCode.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'pnlCode
        '
        Me.pnlCode.BackColor = System.Drawing.Color.White
        Me.pnlCode.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.pnlCode.Location = New System.Drawing.Point(471, 125)
        Me.pnlCode.Name = "pnlCode"
        Me.pnlCode.Size = New System.Drawing.Size(300, 40)
        Me.pnlCode.TabIndex = 123
        '
        'frmPCSource
        '
        Me.AllowDrop = True
        Me.ClientSize = New System.Drawing.Size(1246, 508)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.btnClearer)
        Me.Controls.Add(Me.lblScreenTime)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.lblCast_PClive_Title)
        Me.Controls.Add(Me.livingPicBox)
        Me.Controls.Add(Me.lblCast_PClive_Content)
        Me.Controls.Add(Me.pnlLivingRoom)
        Me.Controls.Add(Me.lnkLiving)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblConnecting)
        Me.Controls.Add(Me.SkPanel1)
        Me.Controls.Add(Me.picVerticalSeperator)
        Me.Controls.Add(Me.btnHistory)
        Me.Controls.Add(Me.picSeperator)
        Me.Controls.Add(Me.lblGuide)
        Me.Controls.Add(Me.pnlCode)
        Me.Controls.Add(Me.pnlConnection)
        Me.Controls.Add(Me.pnlConnectionCode)
        Me.Controls.Add(Me.skPicShare)
        Me.Controls.Add(Me.picConnecting)
        Me.Name = "frmPCSource"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        DirectCast(Me.picVerticalSeperator, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.picSeperator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnecting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.skPicShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.livingPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlConnectionCode As quameVik.CoreModule.skPanel
    Friend WithEvents btnHistory As quameVik.Components.tbButton
    Friend WithEvents picVerticalSeperator As System.Windows.Forms.PictureBox
    Friend WithEvents picSeperator As System.Windows.Forms.PictureBox
    Friend WithEvents lblGuide As quameVik.CoreModule.skLabel
    Friend WithEvents pnlConnection As quameVik.CoreModule.skPanel
    Friend WithEvents picConnecting As quameVik.CoreModule.skPictureBox
    Friend WithEvents skPicShare As quameVik.CoreModule.skPictureBox
    Friend WithEvents SkPanel1 As quameVik.CoreModule.skPanel
    Friend WithEvents lblConnecting As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lnkLiving As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlLivingRoom As quameVik.CoreModule.skPanel
    Friend WithEvents btnReturn As quameVik.Components.tbButton
    Friend WithEvents btnCreate As quameVik.Components.tbButton
    Friend WithEvents lblCast_PClive_Title As System.Windows.Forms.Label
    Friend WithEvents livingPicBox As quameVik.CoreModule.skPictureBox
    Friend WithEvents lblCast_PClive_Content As quameVik.CoreModule.skLabel
    Friend WithEvents btnStop As quameVik.Components.tbButton
    Friend WithEvents lblScreenTime As System.Windows.Forms.Label
    Friend WithEvents btnClearer As quameVik.Components.tbButton
    Friend WithEvents txtCode As quameVik.CoreModule.skTextBox
    Friend WithEvents pnlCode As quameVik.CoreModule.skPanel
End Class
