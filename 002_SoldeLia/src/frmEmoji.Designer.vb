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
        '
        'cbAutoClose
        '
        Me.cbAutoClose.Name = "cbAutoClose"
        '
        'btnNature
        '
        Me.btnNature.Name = "btnNature"
        '
        'btnPeople
        '
        Me.btnPeople.Name = "btnPeople"
        '
        'btnObjects
        '
        Me.btnObjects.Name = "btnObjects"
        '
        'btnTravel
        '
        Me.btnTravel.Name = "btnTravel"
        '
        'btnActivity
        '
        Me.btnActivity.Name = "btnActivity"
        '
        'btnCelebration
        '
        Me.btnCelebration.Name = "btnCelebration"
        '
        'btnFood
        '
        Me.btnFood.Name = "btnFood"
        '
        'pnlLine
        '
        Me.pnlLine.Name = "pnlLine"
        '
        'frmEmoji
        '
        Me.Controls.Add(Me.pnlEmojiGroup)
        Me.Controls.Add(Me.pnlLine)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.cbAutoClose)
        Me.Name = "frmEmoji"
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
