Imports quameVik.Components
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRecordingVoice
    Inherits UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.picRecording = New System.Windows.Forms.PictureBox()
        Me.btnFinish = New quameVik.Components.tbButtonEx()
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New quameVik.Components.tbButtonEx()
        Me.pnlMain.SuspendLayout
        Me.tlpMain.SuspendLayout
        CType(Me.picRecording,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tlpButtons.SuspendLayout
        Me.SuspendLayout
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.tlpMain)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(13)
        Me.pnlMain.Size = New System.Drawing.Size(1117, 522)
        Me.pnlMain.TabIndex = 16
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.tlpMain.Controls.Add(Me.picRecording, 0, 0)
        Me.tlpMain.Controls.Add(Me.btnFinish, 0, 1)
        Me.tlpMain.Controls.Add(Me.tlpButtons, 0, 2)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(13, 13)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 3
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75!))
        Me.tlpMain.Size = New System.Drawing.Size(1091, 496)
        Me.tlpMain.TabIndex = 1
        '
        'picRecording
        '
        Me.picRecording.Dock = System.Windows.Forms.DockStyle.Top
        Me.picRecording.Location = New System.Drawing.Point(0, 0)
        Me.picRecording.Margin = New System.Windows.Forms.Padding(0)
        Me.picRecording.Name = "picRecording"
        Me.picRecording.Size = New System.Drawing.Size(1091, 350)
        Me.picRecording.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picRecording.TabIndex = 12
        Me.picRecording.TabStop = false
        '
        'btnFinish
        '
        Me.btnFinish.AnimateEnabled = true
        Me.btnFinish.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnFinish.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnFinish.IsCloseButton = false
        Me.btnFinish.IsResultButton = false
        Me.btnFinish.Location = New System.Drawing.Point(0, 350)
        Me.btnFinish.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.NormalBackColor = System.Drawing.Color.Transparent
        Me.btnFinish.Rounded = true
        Me.btnFinish.Size = New System.Drawing.Size(1091, 75)
        Me.btnFinish.TabIndex = 4
        Me.btnFinish.Text = "tbButtonEx1"
        '
        'tlpButtons
        '
        Me.tlpButtons.ColumnCount = 2
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.Controls.Add(Me.btnCancel, 0, 0)
        Me.tlpButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlpButtons.Location = New System.Drawing.Point(0, 425)
        Me.tlpButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpButtons.Name = "tlpButtons"
        Me.tlpButtons.RowCount = 1
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpButtons.Size = New System.Drawing.Size(1091, 71)
        Me.tlpButtons.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.AnimateEnabled = true
        Me.btnCancel.ButtonStyle = quameVik.Components.tbButtonEx.ButtonStyles.Info
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.btnCancel.IsCloseButton = false
        Me.btnCancel.IsResultButton = false
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.NormalBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Rounded = true
        Me.btnCancel.Size = New System.Drawing.Size(1091, 71)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "tbButtonEx1"
        '
        'ucRecordingVoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucRecordingVoice"
        Me.Size = New System.Drawing.Size(1117, 522)
        Me.pnlMain.ResumeLayout(false)
        Me.tlpMain.ResumeLayout(false)
        CType(Me.picRecording,System.ComponentModel.ISupportInitialize).EndInit
        Me.tlpButtons.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlMain As tbPanel
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents picRecording As PictureBox
    Friend WithEvents btnFinish As tbButtonEx
    Friend WithEvents tlpButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As tbButtonEx
End Class
