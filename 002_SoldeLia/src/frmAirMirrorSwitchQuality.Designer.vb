<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAirMirrorSwitchQuality
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAirMirrorSwitchQuality))
        Me.btnclose = New quameVik.Components.tbButton()
        Me.lblTitle = New System.Windows.Forms.LinkLabel()
        Me.rdoLD = New quameVik.Components.tbRadioButton()
        Me.rdoSD = New quameVik.Components.tbRadioButton()
        Me.rdoHD = New quameVik.Components.tbRadioButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.tbLabel1 = New quameVik.Components.tbLabel()
        Me.tbLabel2 = New quameVik.Components.tbLabel()
        Me.tbLabel3 = New quameVik.Components.tbLabel()
        Me.tbLabel4 = New quameVik.Components.tbLabel()
        Me.tbLabel5 = New quameVik.Components.tbLabel()
        Me.tbLabel6 = New quameVik.Components.tbLabel()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdoLD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdoSD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdoHD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnclose
        '
        Me.btnclose.ColorFilter = Nothing
        Me.btnclose.ColorFilterActive = False
        Me.btnclose.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.btnclose.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.btnclose.ColorNormal = System.Drawing.Color.Transparent
        Me.btnclose.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resources.Btn_close_normal
        Me.btnclose.ImageDisable = Nothing
        Me.btnclose.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_close_Pressed
        Me.btnclose.ImageMouseOver = Global.SoldeLia.My.Resources.Resources.Btn_close_hover
        Me.btnclose.Location = New System.Drawing.Point(355, 0)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnclose.Size = New System.Drawing.Size(45, 45)
        Me.btnclose.TabIndex = 10
        Me.btnclose.Text = "btnclose"
        Me.btnclose.TextColor = System.Drawing.Color.Transparent
        '
        'lblTitle
        '
        Me.lblTitle.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(23, 60)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(149, 21)
        Me.lblTitle.TabIndex = 293
        Me.lblTitle.TabStop = True
        Me.lblTitle.Text = "Select Image Quality"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        '
        'rdoLD
        '
        Me.rdoLD.ColorChecked = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.rdoLD.ColorNormal = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.rdoLD.Location = New System.Drawing.Point(57, 141)
        Me.rdoLD.Name = "rdoLD"
        Me.rdoLD.Size = New System.Drawing.Size(22, 22)
        Me.rdoLD.TabIndex = 296
        Me.rdoLD.Text = "tbRadioButton1"
        '
        'rdoSD
        '
        Me.rdoSD.ColorChecked = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.rdoSD.ColorNormal = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.rdoSD.Location = New System.Drawing.Point(57, 173)
        Me.rdoSD.Name = "rdoSD"
        Me.rdoSD.Size = New System.Drawing.Size(22, 22)
        Me.rdoSD.TabIndex = 297
        Me.rdoSD.Text = "tbRadioButton1"
        '
        'rdoHD
        '
        Me.rdoHD.ColorChecked = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.rdoHD.ColorNormal = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.rdoHD.Location = New System.Drawing.Point(57, 205)
        Me.rdoHD.Name = "rdoHD"
        Me.rdoHD.Size = New System.Drawing.Size(22, 22)
        Me.rdoHD.TabIndex = 298
        Me.rdoHD.Text = "tbRadioButton1"
        '
        'btnOK
        '
        Me.btnOK.ColorFilter = Nothing
        Me.btnOK.ColorFilterActive = False
        Me.btnOK.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnOK.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnOK.ColorNormal = System.Drawing.Color.Transparent
        Me.btnOK.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnOK.Image = Global.SoldeLia.My.Resources.Resources.Btn_Normal
        Me.btnOK.ImageDisable = Nothing
        Me.btnOK.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_Pressed
        Me.btnOK.ImageMouseOver = Nothing
        Me.btnOK.Location = New System.Drawing.Point(152, 263)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnOK.Size = New System.Drawing.Size(118, 38)
        Me.btnOK.TabIndex = 299
        Me.btnOK.Text = "OK"
        Me.btnOK.TextColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        '
        'btnCancel
        '
        Me.btnCancel.ColorFilter = Nothing
        Me.btnCancel.ColorFilterActive = False
        Me.btnCancel.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnCancel.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnCancel.ColorNormal = System.Drawing.Color.Transparent
        Me.btnCancel.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnCancel.Image = Global.SoldeLia.My.Resources.Resources.Btn_Normal
        Me.btnCancel.ImageDisable = Nothing
        Me.btnCancel.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_Pressed
        Me.btnCancel.ImageMouseOver = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(18, 263)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Size = New System.Drawing.Size(118, 38)
        Me.btnCancel.TabIndex = 300
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        '
        'tbLabel1
        '
        Me.tbLabel1.AutoEllipsis = True
        Me.tbLabel1.BackColor = System.Drawing.Color.Transparent
        Me.tbLabel1.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.tbLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tbLabel1.Location = New System.Drawing.Point(89, 140)
        Me.tbLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tbLabel1.Name = "tbLabel1"
        Me.tbLabel1.Size = New System.Drawing.Size(113, 24)
        Me.tbLabel1.TabIndex = 302
        Me.tbLabel1.Text = "Low Quality"
        '
        'tbLabel2
        '
        Me.tbLabel2.AutoEllipsis = True
        Me.tbLabel2.BackColor = System.Drawing.Color.Transparent
        Me.tbLabel2.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.tbLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tbLabel2.Location = New System.Drawing.Point(89, 172)
        Me.tbLabel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tbLabel2.Name = "tbLabel2"
        Me.tbLabel2.Size = New System.Drawing.Size(113, 24)
        Me.tbLabel2.TabIndex = 303
        Me.tbLabel2.Text = "Standard Quality"
        '
        'tbLabel3
        '
        Me.tbLabel3.AutoEllipsis = True
        Me.tbLabel3.BackColor = System.Drawing.Color.Transparent
        Me.tbLabel3.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.tbLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tbLabel3.Location = New System.Drawing.Point(89, 204)
        Me.tbLabel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tbLabel3.Name = "tbLabel3"
        Me.tbLabel3.Size = New System.Drawing.Size(113, 24)
        Me.tbLabel3.TabIndex = 304
        Me.tbLabel3.Text = "High Quality"
        '
        'tbLabel4
        '
        Me.tbLabel4.AutoEllipsis = True
        Me.tbLabel4.BackColor = System.Drawing.Color.Transparent
        Me.tbLabel4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tbLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tbLabel4.Location = New System.Drawing.Point(89, 156)
        Me.tbLabel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tbLabel4.Name = "tbLabel4"
        Me.tbLabel4.Size = New System.Drawing.Size(226, 24)
        Me.tbLabel4.TabIndex = 305
        Me.tbLabel4.Text = "Smallest file with low visual quality."
        '
        'tbLabel5
        '
        Me.tbLabel5.AutoEllipsis = True
        Me.tbLabel5.BackColor = System.Drawing.Color.Transparent
        Me.tbLabel5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tbLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tbLabel5.Location = New System.Drawing.Point(89, 188)
        Me.tbLabel5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tbLabel5.Name = "tbLabel5"
        Me.tbLabel5.Size = New System.Drawing.Size(226, 24)
        Me.tbLabel5.TabIndex = 306
        Me.tbLabel5.Text = "Standard size with better quality."
        '
        'tbLabel6
        '
        Me.tbLabel6.AutoEllipsis = True
        Me.tbLabel6.BackColor = System.Drawing.Color.Transparent
        Me.tbLabel6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tbLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tbLabel6.Location = New System.Drawing.Point(89, 221)
        Me.tbLabel6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.tbLabel6.Name = "tbLabel6"
        Me.tbLabel6.Size = New System.Drawing.Size(244, 31)
        Me.tbLabel6.TabIndex = 307
        Me.tbLabel6.Text = "High visual quality only max size of screen."
        '
        'frmAirMirrorSwitchQuality
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 316)
        Me.Controls.Add(Me.tbLabel6)
        Me.Controls.Add(Me.tbLabel5)
        Me.Controls.Add(Me.tbLabel4)
        Me.Controls.Add(Me.tbLabel3)
        Me.Controls.Add(Me.tbLabel2)
        Me.Controls.Add(Me.tbLabel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoHD)
        Me.Controls.Add(Me.rdoSD)
        Me.Controls.Add(Me.rdoLD)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAirMirrorSwitchQuality"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdoLD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdoSD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdoHD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend lblTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents rdoLD As quameVik.Components.tbRadioButton
    Friend WithEvents rdoSD As quameVik.Components.tbRadioButton
    Friend WithEvents rdoHD As quameVik.Components.tbRadioButton
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend tbLabel1 As quameVik.Components.tbLabel
    Friend tbLabel2 As quameVik.Components.tbLabel
    Friend tbLabel3 As quameVik.Components.tbLabel
    Friend tbLabel4 As quameVik.Components.tbLabel
    Friend tbLabel5 As quameVik.Components.tbLabel
    Friend tbLabel6 As quameVik.Components.tbLabel
End Class
