<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPCHistory
    Inherits quameVik.Components.tbBaseGuiForm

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
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.lnkClear = New System.Windows.Forms.LinkLabel()
        Me.lblNoData = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackgroundColor = System.Drawing.Color.Empty
        Me.pnlMain.Border.All = False
        Me.pnlMain.Controls.Add(Me.lnkClear)
        Me.pnlMain.Controls.Add(Me.lblNoData)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(0, 44, 0, 0)
        Me.pnlMain.Size = New System.Drawing.Size(450, 400)
        Me.pnlMain.TabIndex = 0
        '
        'lnkClear
        '
        Me.lnkClear.BackColor = System.Drawing.Color.Transparent
        Me.lnkClear.Enabled = False
        Me.lnkClear.Font = New System.Drawing.Font("Arial", 24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lnkClear.LinkColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lnkClear.Location = New System.Drawing.Point(292, 6)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(145, 36)
        Me.lnkClear.TabIndex = 0
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear"
        Me.lnkClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoData
        '
        Me.lblNoData.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lblNoData.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblNoData.Location = New System.Drawing.Point(129, 180)
        Me.lblNoData.Name = "lblNoData"
        Me.lblNoData.Size = New System.Drawing.Size(199, 40)
        Me.lblNoData.TabIndex = 1
        Me.lblNoData.Text = "No remote support history"
        Me.lblNoData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPCHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 411)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmPCHistory"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowControlBox = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ShowMenuBar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "History"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNoData As System.Windows.Forms.Label
End Class
