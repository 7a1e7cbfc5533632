<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBDebugGuide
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblBottomTitle = New System.Windows.Forms.Label()
        Me.lblButtomSub = New System.Windows.Forms.Label()
        Me.pnlBottom = New quameVik.Components.tbPanel()
        Me.lnkBottom = New System.Windows.Forms.LinkLabel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.ButtonColor = System.Drawing.Color.Transparent
        Me.btnclose.ButtonInnerImage = Nothing
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resources.w_close_bn
        Me.btnclose.ImageState = quameVik.Components.ImageState.Normal
        Me.btnclose.Location = New System.Drawing.Point(455, 7)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(24, 24)
        Me.btnclose.TabIndex = 3
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.Color.Transparent
        Me.lblBottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.lblBottom.Location = New System.Drawing.Point(51, 15)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(25, 20)
        Me.lblBottom.TabIndex = 8
        '
        'lblBottomTitle
        '
        Me.lblBottomTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblBottomTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.lblBottomTitle.Location = New System.Drawing.Point(68, 15)
        Me.lblBottomTitle.Name = "lblBottomTitle"
        Me.lblBottomTitle.Size = New System.Drawing.Size(232, 20)
        Me.lblBottomTitle.TabIndex = 8
        '
        'lblButtomSub
        '
        Me.lblButtomSub.ForeColor = System.Drawing.Color.FromArgb(CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.lblButtomSub.Location = New System.Drawing.Point(300, 15)
        Me.lblButtomSub.Name = "lblButtomSub"
        Me.lblButtomSub.Size = New System.Drawing.Size(76, 20)
        Me.lblButtomSub.TabIndex = 10
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lnkBottom)
        Me.pnlBottom.Controls.Add(Me.lblBottomTitle)
        Me.pnlBottom.Controls.Add(Me.lblBottom)
        Me.pnlBottom.Controls.Add(Me.lblButtomSub)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 426)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(485, 30)
        Me.pnlBottom.TabIndex = 14
        '
        'lnkBottom
        '
        Me.lnkBottom.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.lnkBottom.AutoSize = True
        Me.lnkBottom.LinkColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.lnkBottom.LinkVisited = True
        Me.lnkBottom.Location = New System.Drawing.Point(301, 17)
        Me.lnkBottom.Name = "lnkBottom"
        Me.lnkBottom.Size = New System.Drawing.Size(77, 12)
        Me.lnkBottom.TabIndex = 10
        Me.lnkBottom.TabStop = True
        Me.lnkBottom.Text = "help center"
        Me.lnkBottom.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(120, Byte), Integer))
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(215, 481)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(0, 12)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmUSBDebugGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 456)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmUSBDebugGuide"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
