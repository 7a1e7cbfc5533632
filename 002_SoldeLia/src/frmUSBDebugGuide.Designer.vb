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
    Private components As System.ComponentModel.IContainer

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
        Me.pnDot = New quameVik.Components.tbPanel()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnclose.DrawType = quameVik.Components.tbButtonType.ExitBtn
        Me.btnclose.Location = New System.Drawing.Point(640, 3)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(44, 50)
        Me.btnclose.TabIndex = 44
        Me.btnclose.Tag = "hover_notstr"
        Me.btnclose.Text = "X"
        Me.btnclose.TooltipText = Nothing
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.Color.Transparent
        Me.lblBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBottom.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lblBottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblBottom.Location = New System.Drawing.Point(222, 507)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(443, 23)
        Me.lblBottom.TabIndex = 48
        Me.lblBottom.Text = "recently and might need more simpler solution."
        '
        'lblBottomTitle
        '
        Me.lblBottomTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblBottomTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBottomTitle.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lblBottomTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblBottomTitle.Location = New System.Drawing.Point(220, 474)
        Me.lblBottomTitle.Name = "lblBottomTitle"
        Me.lblBottomTitle.Size = New System.Drawing.Size(378, 29)
        Me.lblBottomTitle.TabIndex = 47
        Me.lblBottomTitle.Text = "*Hint: This solution for USB debugging is only compatible "
        '
        'lblButtomSub
        '
        Me.lblButtomSub.BackColor = System.Drawing.Color.Transparent
        Me.lblButtomSub.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblButtomSub.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblButtomSub.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblButtomSub.Location = New System.Drawing.Point(119, 2)
        Me.lblButtomSub.Margin = New System.Windows.Forms.Padding(0)
        Me.lblButtomSub.Name = "lblButtomSub"
        Me.lblButtomSub.Size = New System.Drawing.Size(259, 26)
        Me.lblButtomSub.TabIndex = 41
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblBottom)
        Me.pnlBottom.Controls.Add(Me.lblBottomTitle)
        Me.pnlBottom.Controls.Add(Me.lblButtomSub)
        Me.pnlBottom.Location = New System.Drawing.Point(12, 485)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(674, 61)
        Me.pnlBottom.TabIndex = 45
        '
        'lnkBottom
        '
        Me.lnkBottom.BackColor = System.Drawing.Color.Transparent
        Me.lnkBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkBottom.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lnkBottom.Location = New System.Drawing.Point(429, 473)
        Me.lnkBottom.Name = "lnkBottom"
        Me.lnkBottom.Size = New System.Drawing.Size(154, 29)
        Me.lnkBottom.TabIndex = 49
        Me.lnkBottom.TabStop = True
        Me.lnkBottom.Text = "check this out."
        Me.lnkBottom.UseMnemonic = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 13.0!)
        Me.lblTitle.Location = New System.Drawing.Point(12, 13)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(457, 28)
        Me.lblTitle.TabIndex = 46
        Me.lblTitle.Text = "To enable USB debugging mode."
        '
        'pnDot
        '
        Me.pnDot.BackColor = System.Drawing.Color.Transparent
        Me.pnDot.ControlBoxNeedStypeKestrel = True
        Me.pnDot.DrawFocusRectangle = False
        Me.pnDot.Location = New System.Drawing.Point(57, 18)
        Me.pnDot.Margin = New System.Windows.Forms.Padding(0)
        Me.pnDot.Name = "pnDot"
        Me.pnDot.Size = New System.Drawing.Size(33, 23)
        Me.pnDot.TabIndex = 51
        '
        'frmUSBDebugGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(686, 558)
        Me.Controls.Add(Me.pnDot)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.lnkBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "frmUSBDebugGuide"
        Me.Text = "Form1"
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblBottomTitle As System.Windows.Forms.Label
    Friend WithEvents lblButtomSub As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As quameVik.Components.tbPanel
    Friend WithEvents lnkBottom As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Private WithEvents pnDot As quameVik.Components.tbPanel
End Class
