<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmoji
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlEmojiGroup
        '
        Me.pnlEmojiGroup.Name = "pnlEmojiGroup"
        Me.pnlEmojiGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEmojiGroup.BackColor = System.Drawing.Color.White
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnPeople)
        Me.pnlButton.Controls.Add(Me.btnNature)
        Me.pnlButton.Controls.Add(Me.btnFood)
        Me.pnlButton.Controls.Add(Me.btnCelebration)
        Me.pnlButton.Controls.Add(Me.btnActivity)
        Me.pnlButton.Controls.Add(Me.btnTravel)
        Me.pnlButton.Controls.Add(Me.btnObjects)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Controls.Add(Me.cbAutoClose)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Size = New System.Drawing.Size(266, 56)
        '
        'cbAutoClose
        '
        Me.cbAutoClose.Name = "cbAutoClose"
        Me.cbAutoClose.Checked = True
        Me.cbAutoClose.Location = New System.Drawing.Point(109, 35)
        Me.cbAutoClose.Size = New System.Drawing.Size(156, 20)
        Me.cbAutoClose.Text = "Auto close after selection"
        '
        'btnNature
        '
        Me.btnNature.Name = "btnNature"
        Me.btnNature.Image = My.Resources.icon_emoji_nature
        Me.btnNature.Location = New System.Drawing.Point(37, 0)
        Me.btnNature.Size = New System.Drawing.Size(37, 34)
        '
        'btnPeople
        '
        Me.btnPeople.Name = "btnPeople"
        Me.btnPeople.Image = My.Resources.icon_emoji_people
        Me.btnPeople.Location = New System.Drawing.Point(0, 0)
        Me.btnPeople.Size = New System.Drawing.Size(37, 34)
        '
        'btnObjects
        '
        Me.btnObjects.Name = "btnObjects"
        Me.btnObjects.Image = My.Resources.icon_emoji_objects
        Me.btnObjects.Location = New System.Drawing.Point(111, 0)
        Me.btnObjects.Size = New System.Drawing.Size(37, 34)
        '
        'btnTravel
        '
        Me.btnTravel.Name = "btnTravel"
        Me.btnTravel.Image = My.Resources.icon_emoji_travel
        Me.btnTravel.Location = New System.Drawing.Point(74, 0)
        Me.btnTravel.Size = New System.Drawing.Size(37, 34)
        '
        'btnActivity
        '
        Me.btnActivity.Name = "btnActivity"
        Me.btnActivity.Image = My.Resources.icon_emoji_activity
        Me.btnActivity.Location = New System.Drawing.Point(185, 0)
        Me.btnActivity.Size = New System.Drawing.Size(37, 34)
        '
        'btnCelebration
        '
        Me.btnCelebration.Name = "btnCelebration"
        Me.btnCelebration.Image = My.Resources.icon_emoji_celebration
        Me.btnCelebration.Location = New System.Drawing.Point(222, 0)
        Me.btnCelebration.Size = New System.Drawing.Size(37, 34)
        '
        'btnFood
        '
        Me.btnFood.Name = "btnFood"
        Me.btnFood.Image = My.Resources.icon_emoji_food
        Me.btnFood.Location = New System.Drawing.Point(148, 0)
        Me.btnFood.Size = New System.Drawing.Size(37, 34)
        '
        'pnlLine
        '
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.BackColor = System.Drawing.Color.DimGray
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLine.Size = New System.Drawing.Size(266, 1)
        '
        'frmEmoji
        '
        Me.Controls.Add(Me.pnlEmojiGroup)
        Me.Controls.Add(Me.pnlLine)
        Me.Controls.Add(Me.pnlButton)
        Me.Name = "frmEmoji"
        Me.ClientSize = New System.Drawing.Size(266, 279)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlEmojiGroup As System.Windows.Forms.Panel
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents cbAutoClose As quameVik.Components.tbCheckBox
    Friend WithEvents btnNature As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnPeople As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnObjects As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnTravel As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnActivity As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnCelebration As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents btnFood As SoldeLia.tbMiddleCenterIconButton
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
End Class
