<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExitHint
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
        Me.lblHint = New System.Windows.Forms.Label()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.btnExit = New quameVik.Components.tbButton()
        Me.btnMinimize = New quameVik.Components.tbButton()
        Me.SuspendLayout()
        '
        'lblHint
        '
        Me.lblHint.BackColor = System.Drawing.Color.Transparent
        Me.lblHint.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lblHint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblHint.Location = New System.Drawing.Point(23, 20)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(300, 50)
        Me.lblHint.TabIndex = 0
        Me.lblHint.Text = "Are you sure you want to exit now?"
        Me.lblHint.UseMnemonic = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DrawType = quameVik.Components.tbButtonType.ExitBtn
        Me.btnClose.Location = New System.Drawing.Point(311, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(21, 26)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Tag = "hover_notstr"
        Me.btnClose.TooltipText = Nothing
        '
        'btnExit, btnMinimize
        '
        Me.btnExit.Location = New System.Drawing.Point(224, 78)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(96, 26)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        Me.btnMinimize.Location = New System.Drawing.Point(120, 78)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(96, 26)
        Me.btnMinimize.TabIndex = 4
        Me.btnMinimize.Text = "Minimize"
        '
        'frmExitHint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(334, 112)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnMinimize)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblHint)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmExitHint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents btnExit As quameVik.Components.tbButton
    Friend WithEvents btnMinimize As quameVik.Components.tbButton
End Class
