<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmoji
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmoji))
        Me.pnlEmojiGroup = New System.Windows.Forms.Panel()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.cbAutoClose = New quameVik.Components.tbCheckBox()
        Me.btnNature = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnPeople = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnObjects = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnTravel = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnActivity = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnCelebration = New SoldeLia.tbMiddleCenterIconButton()
        Me.btnFood = New SoldeLia.tbMiddleCenterIconButton()
        Me.pnlLine = New System.Windows.Forms.Panel()
        Me.pnlTitle.SuspendLayout()
        Me.pnlEmojiGroup.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.Transparent
        Me.pnlTitle.Controls.Add(Me.pnlLine)
        Me.pnlTitle.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pnlTitle.Size = New System.Drawing.Size(266, 7)
        Me.pnlTitle.Controls.SetChildIndex(Me.pnlLine, 0)
        '
        'pnlEmojiGroup
        '
        Me.pnlEmojiGroup.Controls.Add(Me.pnlButton)
        Me.pnlEmojiGroup.Location = New System.Drawing.Point(0, 7)
        Me.pnlEmojiGroup.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pnlEmojiGroup.Name = "pnlEmojiGroup"
        Me.pnlEmojiGroup.Size = New System.Drawing.Size(266, 272)
        Me.pnlEmojiGroup.TabIndex = 3
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.cbAutoClose)
        Me.pnlButton.Controls.Add(Me.btnNature)
        Me.pnlButton.Controls.Add(Me.btnPeople)
        Me.pnlButton.Controls.Add(Me.btnObjects)
        Me.pnlButton.Controls.Add(Me.btnTravel)
        Me.pnlButton.Controls.Add(Me.btnActivity)
        Me.pnlButton.Controls.Add(Me.btnCelebration)
        Me.pnlButton.Controls.Add(Me.btnFood)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Location = New System.Drawing.Point(0, 216)
        Me.pnlButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(266, 56)
        Me.pnlButton.TabIndex = 8
        '
        'cbAutoClose
        '
        Me.cbAutoClose.Checked = True
        Me.cbAutoClose.Location = New System.Drawing.Point(109, 35)
        Me.cbAutoClose.Margin = New System.Windows.Forms.Padding(6, 2, 2, 0)
        Me.cbAutoClose.Name = "cbAutoClose"
        Me.cbAutoClose.Size = New System.Drawing.Size(156, 20)
        Me.cbAutoClose.TabIndex = 3
        Me.cbAutoClose.Text = "Auto close after selection"
        '
        'btnNature
        '
        Me.btnNature.Image = CType(resources.GetObject("btnNature.Image"), System.Drawing.Image)
        Me.btnNature.Location = New System.Drawing.Point(37, 0)
        Me.btnNature.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNature.Name = "btnNature"
        Me.btnNature.Selection = False
        Me.btnNature.Size = New System.Drawing.Size(37, 34)
        Me.btnNature.TabIndex = 7
        '
        'btnPeople
        '
        Me.btnPeople.Image = CType(resources.GetObject("btnPeople.Image"), System.Drawing.Image)
        Me.btnPeople.Location = New System.Drawing.Point(0, 0)
        Me.btnPeople.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPeople.Name = "btnPeople"
        Me.btnPeople.Selection = True
        Me.btnPeople.Size = New System.Drawing.Size(37, 34)
        Me.btnPeople.TabIndex = 1
        Me.btnPeople.Tag = "0"
        '
        'btnObjects
        '
        Me.btnObjects.Image = CType(resources.GetObject("btnObjects.Image"), System.Drawing.Image)
        Me.btnObjects.Location = New System.Drawing.Point(111, 0)
        Me.btnObjects.Margin = New System.Windows.Forms.Padding(0)
        Me.btnObjects.Name = "btnObjects"
        Me.btnObjects.Selection = False
        Me.btnObjects.Size = New System.Drawing.Size(37, 34)
        Me.btnObjects.TabIndex = 7
        '
        'btnTravel
        '
        Me.btnTravel.Image = CType(resources.GetObject("btnTravel.Image"), System.Drawing.Image)
        Me.btnTravel.Location = New System.Drawing.Point(74, 0)
        Me.btnTravel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTravel.Name = "btnTravel"
        Me.btnTravel.Selection = False
        Me.btnTravel.Size = New System.Drawing.Size(37, 34)
        Me.btnTravel.TabIndex = 7
        '
        'btnActivity
        '
        Me.btnActivity.Image = CType(resources.GetObject("btnActivity.Image"), System.Drawing.Image)
        Me.btnActivity.Location = New System.Drawing.Point(185, 0)
        Me.btnActivity.Margin = New System.Windows.Forms.Padding(0)
        Me.btnActivity.Name = "btnActivity"
        Me.btnActivity.Selection = False
        Me.btnActivity.Size = New System.Drawing.Size(37, 34)
        Me.btnActivity.TabIndex = 7
        '
        'btnCelebration
        '
        Me.btnCelebration.Image = CType(resources.GetObject("btnCelebration.Image"), System.Drawing.Image)
        Me.btnCelebration.Location = New System.Drawing.Point(222, 0)
        Me.btnCelebration.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCelebration.Name = "btnCelebration"
        Me.btnCelebration.Selection = False
        Me.btnCelebration.Size = New System.Drawing.Size(37, 34)
        Me.btnCelebration.TabIndex = 7
        '
        'btnFood
        '
        Me.btnFood.Image = CType(resources.GetObject("btnFood.Image"), System.Drawing.Image)
        Me.btnFood.Location = New System.Drawing.Point(148, 0)
        Me.btnFood.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFood.Name = "btnFood"
        Me.btnFood.Selection = False
        Me.btnFood.Size = New System.Drawing.Size(37, 34)
        Me.btnFood.TabIndex = 7
        '
        'pnlLine
        '
        Me.pnlLine.BackColor = System.Drawing.Color.DimGray
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLine.Location = New System.Drawing.Point(0, 6)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(266, 1)
        Me.pnlLine.TabIndex = 5
        '
        'frmEmoji
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(266, 279)
        Me.Controls.Add(Me.pnlEmojiGroup)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "frmEmoji"
        Me.Text = "frmPngBase"
        Me.Controls.SetChildIndex(Me.pnlTitle, 0)
        Me.Controls.SetChildIndex(Me.pnlEmojiGroup, 0)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlEmojiGroup.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
