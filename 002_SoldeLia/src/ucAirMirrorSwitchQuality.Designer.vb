<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAirMirrorSwitchQuality
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.rdbHD = New quameVik.Components.tbRadioButton()
        Me.lblTitle = New quameVik.Components.tbLabel()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnOK = New quameVik.Components.tbButton()
        Me.rdbSD = New quameVik.Components.tbRadioButton()
        Me.rdbLD = New quameVik.Components.tbRadioButton()
        Me.SuspendLayout()
        '
        'rdbHD
        '
        Me.rdbHD.AppName = Nothing
        Me.rdbHD.CheckedImage = Nothing
        Me.rdbHD.ImageCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbHD.ImageCheckOffset = New System.Drawing.Point(0, 0)
        Me.rdbHD.ImageCheckSize = New System.Drawing.Size(0, 0)
        Me.rdbHD.ImageRadioAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbHD.ImageRadioOffset = New System.Drawing.Point(0, 0)
        Me.rdbHD.ImageRadioSize = New System.Drawing.Size(0, 0)
        Me.rdbHD.Location = New System.Drawing.Point(33, 50)
        Me.rdbHD.Name = "rdbHD"
        Me.rdbHD.Size = New System.Drawing.Size(110, 20)
        Me.rdbHD.TabIndex = 0
        Me.rdbHD.Text = "HD"
        Me.rdbHD.UnCheckedImage = Nothing
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(33, 27)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(353, 14)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "More detailed image, requires more network bandwidth: "
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(232, 122)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "btCncel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(343, 122)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "btOk"
        '
        'rdbSD
        '
        Me.rdbSD.AppName = Nothing
        Me.rdbSD.CheckedImage = Nothing
        Me.rdbSD.ImageCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbSD.ImageCheckOffset = New System.Drawing.Point(0, 0)
        Me.rdbSD.ImageCheckSize = New System.Drawing.Size(0, 0)
        Me.rdbSD.ImageRadioAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbSD.ImageRadioOffset = New System.Drawing.Point(0, 0)
        Me.rdbSD.ImageRadioSize = New System.Drawing.Size(0, 0)
        Me.rdbSD.Location = New System.Drawing.Point(33, 90)
        Me.rdbSD.Name = "rdbSD"
        Me.rdbSD.Size = New System.Drawing.Size(110, 20)
        Me.rdbSD.TabIndex = 5
        Me.rdbSD.Text = "SD"
        Me.rdbSD.UnCheckedImage = Nothing
        '
        'rdbLD
        '
        Me.rdbLD.AppName = Nothing
        Me.rdbLD.CheckedImage = Nothing
        Me.rdbLD.ImageCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbLD.ImageCheckOffset = New System.Drawing.Point(0, 0)
        Me.rdbLD.ImageCheckSize = New System.Drawing.Size(0, 0)
        Me.rdbLD.ImageRadioAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbLD.ImageRadioOffset = New System.Drawing.Point(0, 0)
        Me.rdbLD.ImageRadioSize = New System.Drawing.Size(0, 0)
        Me.rdbLD.Location = New System.Drawing.Point(33, 130)
        Me.rdbLD.Name = "rdbLD"
        Me.rdbLD.Size = New System.Drawing.Size(110, 20)
        Me.rdbLD.TabIndex = 6
        Me.rdbLD.Text = "LD"
        Me.rdbLD.UnCheckedImage = Nothing
        '
        'ucAirMirrorSwitchQuality
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.rdbLD)
        Me.Controls.Add(Me.rdbSD)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdbHD)
        Me.Name = "ucAirMirrorSwitchQuality"
        Me.Size = New System.Drawing.Size(470, 180)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbHD As quameVik.Components.tbRadioButton
    Friend WithEvents lblTitle As quameVik.Components.tbLabel
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents rdbSD As quameVik.Components.tbRadioButton
    Friend WithEvents rdbLD As quameVik.Components.tbRadioButton

End Class
