<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCastGuide
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblBottomTitle = New System.Windows.Forms.Label()
        Me.lblButtomSub = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.BackgroundImage = Global.SoldeLia.My.Resources.Windows_Close
        Me.btnclose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnclose.FlatAppearance.BorderSize = 0
        Me.btnclose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose.FontSize = 12.0!
        Me.btnclose.HasCanceled = False
        Me.btnclose.LineColor = System.Drawing.Color.Empty
        Me.btnclose.Location = New System.Drawing.Point(627, 12)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(8)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.SelectedHoverTextColor = System.Drawing.Color.Empty
        Me.btnclose.SelectedTextColor = System.Drawing.Color.Empty
        Me.btnclose.Size = New System.Drawing.Size(17, 17)
        Me.btnclose.TabIndex = 64
        Me.btnclose.Text = "X"
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(21, 209)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(198, 63)
        Me.lblBottom.TabIndex = 70
        '
        'lblBottomTitle
        '
        Me.lblBottomTitle.AutoSize = True
        Me.lblBottomTitle.Location = New System.Drawing.Point(20, 277)
        Me.lblBottomTitle.Name = "lblBottomTitle"
        Me.lblBottomTitle.Size = New System.Drawing.Size(59, 14)
        Me.lblBottomTitle.TabIndex = 69
        Me.lblBottomTitle.Text = "Label3"
        '
        'lblButtomSub
        '
        Me.lblButtomSub.AutoSize = True
        Me.lblButtomSub.Location = New System.Drawing.Point(20, 301)
        Me.lblButtomSub.Name = "lblButtomSub"
        Me.lblButtomSub.Size = New System.Drawing.Size(59, 14)
        Me.lblButtomSub.TabIndex = 68
        Me.lblButtomSub.Text = "Label4"
        '
        'frmCastGuide
        '
        Me.ClientSize = New System.Drawing.Size(1020, 630)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblBottomTitle)
        Me.Controls.Add(Me.lblButtomSub)
        Me.Name = "frmCastGuide"
        Me.Text = "frmCastGuide"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblBottom As Label
    Friend WithEvents lblBottomTitle As Label
    Friend WithEvents lblButtomSub As Label
End Class
