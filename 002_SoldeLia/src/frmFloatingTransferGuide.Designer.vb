<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloatingTransferGuide
    Inherits TransparencyForm

    'Form 重写 Dispose，以清理组件列表。
<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloatingTransferGuide))
        Me.picArrow = New quameVik.Components.tbPictureBox()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picArrow
        '
        Me.picArrow.Enabled = False
        Me.picArrow.Image = CType(resources.GetObject("picArrow.Image"), System.Drawing.Image)
        Me.picArrow.Location = New System.Drawing.Point(4, 4)
        Me.picArrow.MaxImage = Nothing
        Me.picArrow.Name = "picArrow"
        Me.picArrow.NormalImage = Nothing
        Me.picArrow.Size = New System.Drawing.Size(64, 64)
        Me.picArrow.TabIndex = 16
        Me.picArrow.TabStop = False
        Me.picArrow.Visible = False
        '
        'frmFloatingTransferGuide
        '
        Me.ClientSize = New System.Drawing.Size(74, 72)
        Me.Controls.Add(Me.picArrow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFloatingTransferGuide"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "引导"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Empty
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picArrow As quameVik.Components.tbPictureBox
End Class
