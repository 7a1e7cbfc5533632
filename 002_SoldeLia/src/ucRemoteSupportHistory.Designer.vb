<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRemoteSupportHistory
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCode = New quameVik.Components.tbLabel()
        Me.btnEdit = New quameVik.Components.tbButton()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.txtRemark = New quameVik.CoreModule.skButton()
        Me.txtRemarkEx = New quameVik.CoreModule.skTextBox()
        Me.btnCancel = New quameVik.Components.tbButtonEx()
        Me.btnSave = New quameVik.Components.tbButtonEx()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(42, 0)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(230, 30)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Effect = quameVik.Components.tbLabel.EffectType.Shadow
        Me.lblCode.FontSize = New System.Drawing.Size(12, 17)
        Me.lblCode.Text = "Code: 123 456"
        Me.lblCode.TextColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblCode.ThemeName = Nothing
        Me.lblCode.ThemeStyleKey = Nothing
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCode.EffectColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        '
        'btnEdit
        '
        Me.btnEdit.DefaultBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEdit.FontSize = New System.Drawing.Size(10, 14)
        Me.btnEdit.Location = New System.Drawing.Point(261, 6)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 30)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEdit.ThemeName = Nothing
        Me.btnEdit.ThemeStyleKey = Nothing
        '
        'pnlMain
        '
        Me.pnlMain.ColorTop = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.txtRemark)
        Me.pnlMain.Controls.Add(Me.txtRemarkEx)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Controls.Add(Me.btnSave)
        Me.pnlMain.Location = New System.Drawing.Point(40, 33)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(320, 116)
        Me.pnlMain.TabIndex = 2
        Me.pnlMain.Text = "tbPanel1"
        '
        'txtRemark
        '
        Me.txtRemark.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtRemark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.txtRemark.Location = New System.Drawing.Point(3, -3)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(314, 26)
        Me.txtRemark.TabIndex = 3
        Me.txtRemark.Text = "Connect from Mia's iPhone"
        Me.txtRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtRemark.Value = "Connect from Mia's iPhone"
        '
        'txtRemarkEx
        '
        Me.txtRemarkEx.Location = New System.Drawing.Point(3, 23)
        Me.txtRemarkEx.Name = "txtRemarkEx"
        Me.txtRemarkEx.Size = New System.Drawing.Size(313, 62)
        Me.txtRemarkEx.TabIndex = 4
        Me.txtRemarkEx.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(99, 86)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(155, 85)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 24)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.Visible = False
        '
        'ucRemoteSupportHistory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.lblCode)
        Me.Name = "ucRemoteSupportHistory"
        Me.Size = New System.Drawing.Size(400, 152)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCode As quameVik.Components.tbLabel
    Friend WithEvents btnEdit As quameVik.Components.tbButton
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents txtRemark As quameVik.CoreModule.skButton
    Friend WithEvents txtRemarkEx As quameVik.CoreModule.skTextBox
    Friend WithEvents btnCancel As quameVik.Components.tbButtonEx
    Friend WithEvents btnSave As quameVik.Components.tbButtonEx

End Class
