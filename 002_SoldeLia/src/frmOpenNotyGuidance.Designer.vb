Imports quameVik.Components

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenNotyGuidance
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New quameVik.Components.tbPanel()
        Me.picWarning = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.picStep1 = New System.Windows.Forms.PictureBox()
        Me.picStep2 = New System.Windows.Forms.PictureBox()
        Me.picStep3 = New System.Windows.Forms.PictureBox()
        Me.lblStepContent1 = New System.Windows.Forms.Label()
        Me.lblStepContent2 = New System.Windows.Forms.Label()
        Me.lblStepContent3 = New System.Windows.Forms.Label()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.cbShowOpenNotifyGuiDance = New quameVik.Components.tbCheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.pnlTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStep1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStep2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStep3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.picWarning)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Name = "pnlTop"
        '
        'picWarning
        '
        Me.picWarning.Name = "picWarning"
        Me.picWarning.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Name = "lblTitle"
        '
        'lblContent
        '
        Me.lblContent.Name = "lblContent"
        '
        'picStep1
        '
        Me.picStep1.Name = "picStep1"
        Me.picStep1.TabStop = False
        '
        'picStep2
        '
        Me.picStep2.Name = "picStep2"
        Me.picStep2.TabStop = False
        '
        'picStep3
        '
        Me.picStep3.Name = "picStep3"
        Me.picStep3.TabStop = False
        '
        'lblStepContent1
        '
        Me.lblStepContent1.Name = "lblStepContent1"
        '
        'lblStepContent2
        '
        Me.lblStepContent2.Name = "lblStepContent2"
        '
        'lblStepContent3
        '
        Me.lblStepContent3.Name = "lblStepContent3"
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        '
        'lblDevice
        '
        Me.lblDevice.Name = "lblDevice"
        '
        'cbShowOpenNotifyGuiDance
        '
        Me.cbShowOpenNotifyGuiDance.Name = "cbShowOpenNotifyGuiDance"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.picStep1)
        Me.Panel1.Controls.Add(Me.picStep2)
        Me.Panel1.Controls.Add(Me.picStep3)
        Me.Panel1.Controls.Add(Me.lblStepContent1)
        Me.Panel1.Controls.Add(Me.lblStepContent2)
        Me.Panel1.Controls.Add(Me.lblStepContent3)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Name = "Panel1"
        '
        'PictureBox2
        '
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'frmOpenNotyGuidance
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cbShowOpenNotifyGuiDance)
        Me.Controls.Add(Me.lblDevice)
        Me.Controls.Add(Me.lblContent)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmOpenNotyGuidance"
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStep1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStep2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStep3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents pnlTop As tbPanel
    Friend WithEvents picWarning As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents picStep1 As System.Windows.Forms.PictureBox
    Friend WithEvents picStep2 As System.Windows.Forms.PictureBox
    Friend WithEvents picStep3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblStepContent1 As System.Windows.Forms.Label
    Friend WithEvents lblStepContent2 As System.Windows.Forms.Label
    Friend WithEvents lblStepContent3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As tbButton
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents cbShowOpenNotifyGuiDance As tbCheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

End Class
