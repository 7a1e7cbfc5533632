Partial Class TableSelectContact
    Inherits System.Windows.Forms.TableLayoutPanel

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mTxtInputBox = New System.Windows.Forms.TextBox()
        Me.pnlContracts = New SoldeLia.EasyFlowLayoutPanel()
        Me.SuspendLayout()
        '
        'mTxtInputBox
        '
        Me.mTxtInputBox.BackColor = System.Drawing.Color.White
        Me.mTxtInputBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTxtInputBox.Location = New System.Drawing.Point(0, 0)
        Me.mTxtInputBox.Margin = New System.Windows.Forms.Padding(0)
        Me.mTxtInputBox.Name = "mTxtInputBox"

        Me.mTxtInputBox.TabIndex = 10
        '
        'pnlContracts
        '
        Me.pnlContracts.ColumnCount = 100
        Me.pnlContracts.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlContracts.HorizontalScroll.Maximum = 0
        Me.pnlContracts.Location = New System.Drawing.Point(0, 0)
        Me.pnlContracts.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContracts.Name = "pnlContracts"
        Me.pnlContracts.RowCount = 1
        Me.pnlContracts.Size = New System.Drawing.Size(0, 0)
        Me.pnlContracts.TabIndex = 11
        '
        'TableSelectContact
        '
        Me.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.ColumnCount = 1
        Me.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Controls.Add(Me.mTxtInputBox, 0, 1)
        Me.Controls.Add(Me.pnlContracts, 0, 0)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "TableSelectContact"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.RowCount = 2
        Me.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mTxtInputBox As TextBox
    Friend WithEvents pnlContracts As SoldeLia.EasyFlowLayoutPanel
End Class
