<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileExist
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
        Me.btnclose = New quameVik.Components.tbButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCopyAndReplace = New quameVik.Components.tbButton()
        Me.btnNoCopy = New quameVik.Components.tbButton()
        Me.btnCopyNew = New quameVik.Components.tbButton()
        Me.btnSkip = New quameVik.Components.tbButton()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.cbxUnPrompt = New quameVik.Components.tbCheckBox()
        Me.lblPath = New quameVik.Components.tbButton()
        Me.pnlMain = New quameVik.Components.tbPanel()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatAppearance.BorderSize = 0
        Me.btnclose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resources.Win7_Win8_CloseButton_BG_Normal
        Me.btnclose.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnclose.Location = New System.Drawing.Point(181, 2)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(30, 30)
        Me.btnclose.TabIndex = 1
        Me.btnclose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "CopyAlert_Tip4"
        Me.Label1.Text = "Label1"
        '
        'btnCopyAndReplace
        '
        Me.btnCopyAndReplace.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyAndReplace.FlatAppearance.BorderSize = 0
        Me.btnCopyAndReplace.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCopyAndReplace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCopyAndReplace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyAndReplace.Image = Global.SoldeLia.My.Resources.Resources.buttonOK
        Me.btnCopyAndReplace.Location = New System.Drawing.Point(20, 68)
        Me.btnCopyAndReplace.Name = "btnCopyAndReplace"
        Me.btnCopyAndReplace.Size = New System.Drawing.Size(180, 27)
        Me.btnCopyAndReplace.TabIndex = 3
        Me.btnCopyAndReplace.Tag = "CopyAlert_CoverBtn"
        Me.btnCopyAndReplace.Text = "Cover the original"
        Me.btnCopyAndReplace.UseVisualStyleBackColor = False
        '
        'btnNoCopy
        '
        Me.btnNoCopy.BackColor = System.Drawing.Color.Transparent
        Me.btnNoCopy.FlatAppearance.BorderSize = 0
        Me.btnNoCopy.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNoCopy.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNoCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNoCopy.Image = Global.SoldeLia.My.Resources.Resources.buttonOK
        Me.btnNoCopy.Location = New System.Drawing.Point(20, 127)
        Me.btnNoCopy.Name = "btnNoCopy"
        Me.btnNoCopy.Size = New System.Drawing.Size(180, 27)
        Me.btnNoCopy.TabIndex = 4
        Me.btnNoCopy.Tag = "CopyAlert_SkipBtn"
        Me.btnNoCopy.Text = "Skip transferring this file"
        Me.btnNoCopy.UseVisualStyleBackColor = False
        '
        'btnCopyNew
        '
        Me.btnCopyNew.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyNew.FlatAppearance.BorderSize = 0
        Me.btnCopyNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCopyNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCopyNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyNew.Image = Global.SoldeLia.My.Resources.Resources.buttonOK
        Me.btnCopyNew.Location = New System.Drawing.Point(20, 97)
        Me.btnCopyNew.Name = "btnCopyNew"
        Me.btnCopyNew.Size = New System.Drawing.Size(180, 27)
        Me.btnCopyNew.TabIndex = 5
        Me.btnCopyNew.Tag = "CopyAlert_KeepBoth"
        Me.btnCopyNew.Text = "Keep both files"
        Me.btnCopyNew.UseVisualStyleBackColor = False
        '
        'btnSkip
        '
        Me.btnSkip.BackColor = System.Drawing.Color.Transparent
        Me.btnSkip.FlatAppearance.BorderSize = 0
        Me.btnSkip.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnSkip.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnSkip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSkip.Image = Global.SoldeLia.My.Resources.Resources.buttonQH
        Me.btnSkip.Location = New System.Drawing.Point(20, 155)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(80, 27)
        Me.btnSkip.TabIndex = 6
        Me.btnSkip.Tag = "CopyAlert_SkipBtn"
        Me.btnSkip.Text = "Skip"
        Me.btnSkip.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Image = Global.SoldeLia.My.Resources.Resources.buttonQH
        Me.btnCancel.Location = New System.Drawing.Point(118, 155)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Tag = "CopyAlert_CancelBtn"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'cbxUnPrompt
        '
        Me.cbxUnPrompt.AutoSize = True
        Me.cbxUnPrompt.Checked = True
        Me.cbxUnPrompt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxUnPrompt.Location = New System.Drawing.Point(18, 201)
        Me.cbxUnPrompt.Name = "cbxUnPrompt"
        Me.cbxUnPrompt.Size = New System.Drawing.Size(91, 14)
        Me.cbxUnPrompt.TabIndex = 8
        Me.cbxUnPrompt.Tag = "CheckExist_Remember"
        Me.cbxUnPrompt.Text = "Don't ask again"
        Me.cbxUnPrompt.UseVisualStyleBackColor = False
        '
        'lblPath
        '
        Me.lblPath.BackColor = System.Drawing.Color.Transparent
        Me.lblPath.FlatAppearance.BorderSize = 0
        Me.lblPath.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.lblPath.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.lblPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblPath.Location = New System.Drawing.Point(19, 57)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(180, 12)
        Me.lblPath.TabIndex = 9
        Me.lblPath.Text = "xxxxxxxxxx"
        Me.lblPath.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPath.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.BackgroundImage = Global.SoldeLia.My.Resources.Resources.bgUSBInstall
        Me.pnlMain.Controls.Add(Me.lblPath)
        Me.pnlMain.Controls.Add(Me.cbxUnPrompt)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnSkip)
        Me.pnlMain.Controls.Add(Me.btnCopyNew)
        Me.pnlMain.Controls.Add(Me.btnNoCopy)
        Me.pnlMain.Controls.Add(Me.btnCopyAndReplace)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.btnclose)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(215, 234)
        Me.pnlMain.TabIndex = 0
        '
        'frmFileExist
        '
        Me.ClientSize = New System.Drawing.Size(215, 234)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmFileExist"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File Already Exists"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents btnCopyAndReplace As quameVik.Components.tbButton
    Friend WithEvents btnNoCopy As quameVik.Components.tbButton
    Friend WithEvents btnCopyNew As quameVik.Components.tbButton
    Friend WithEvents btnSkip As quameVik.Components.tbButton
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents cbxUnPrompt As quameVik.Components.tbCheckBox
    Friend WithEvents lblPath As quameVik.Components.tbButton
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
End Class
