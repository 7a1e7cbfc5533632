''' <summary>
''' One picked recipient in the recipient box: name, number and a remove mark that raises
''' RemoveClick.
''' </summary>
Public Class CtrlSelectContactItem
    Inherits UserControl

    Public Event RemoveClick As MouseEventHandler

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub lblRemove_MouseClick(sender As Object, e As MouseEventArgs) Handles lblRemove.MouseClick
        RaiseEvent RemoveClick(Me, e)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDisplayName = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblRemove = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblDisplayName
        '
        Me.lblDisplayName.AutoSize = True
        Me.lblDisplayName.Location = New System.Drawing.Point(4, 4)
        Me.lblDisplayName.Name = "lblDisplayName"
        Me.lblDisplayName.TabIndex = 0
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.ForeColor = System.Drawing.Color.Gray
        Me.lblPhone.Location = New System.Drawing.Point(4, 20)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.TabIndex = 1
        '
        'lblRemove
        '
        Me.lblRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRemove.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(18, 38)
        Me.lblRemove.TabIndex = 2
        Me.lblRemove.Text = "x"
        Me.lblRemove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CtrlSelectContactItem
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Controls.Add(Me.lblDisplayName)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.lblRemove)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "CtrlSelectContactItem"
        Me.Size = New System.Drawing.Size(140, 38)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblDisplayName As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblRemove As System.Windows.Forms.Label

End Class
