Partial Class tbMessageBox
    Inherits frmPngBase

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'tbMessageBox
        '
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Name = "tbMessageBox"
        Me.ResumeLayout(False)

    End Sub

End Class
