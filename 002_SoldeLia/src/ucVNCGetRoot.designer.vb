<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVNCGetRoot
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVNCGetRoot))
        Me.lblTopHint = New System.Windows.Forms.Label()
        Me.picHintImage = New System.Windows.Forms.PictureBox()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.lblSubHint = New System.Windows.Forms.LinkLabel()
        CType(Me.picHintImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTopHint
        '
        Me.lblTopHint.AccessibleDescription = Nothing
        Me.lblTopHint.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTopHint, "lblTopHint")
        Me.lblTopHint.Font = Nothing
        Me.lblTopHint.Name = "lblTopHint"
        '
        'picHintImage
        '
        Me.picHintImage.AccessibleDescription = Nothing
        Me.picHintImage.AccessibleName = Nothing
        resources.ApplyResources(Me.picHintImage, "picHintImage")
        Me.picHintImage.BackgroundImage = Nothing
        Me.picHintImage.Font = Nothing
        Me.picHintImage.ImageLocation = Nothing
        Me.picHintImage.Name = "picHintImage"
        Me.picHintImage.TabStop = False
        '
        'lblHint
        '
        Me.lblHint.AccessibleDescription = Nothing
        Me.lblHint.AccessibleName = Nothing
        resources.ApplyResources(Me.lblHint, "lblHint")
        Me.lblHint.Font = Nothing
        Me.lblHint.Name = "lblHint"
        '
        'lblSubHint
        '
        Me.lblSubHint.AccessibleDescription = Nothing
        Me.lblSubHint.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSubHint, "lblSubHint")
        Me.lblSubHint.Font = Nothing
        Me.lblSubHint.Name = "lblSubHint"
        Me.lblSubHint.TabStop = True
        '
        'ucVNCGetRoot
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lblSubHint)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.picHintImage)
        Me.Controls.Add(Me.lblTopHint)
        Me.Font = Nothing
        Me.Name = "ucVNCGetRoot"
        CType(Me.picHintImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTopHint As System.Windows.Forms.Label
    Friend WithEvents picHintImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents lblSubHint As System.Windows.Forms.LinkLabel

End Class
