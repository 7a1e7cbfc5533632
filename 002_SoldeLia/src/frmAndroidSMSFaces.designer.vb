<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAndroidSMSFaces
    Inherits System.Windows.Forms.Form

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
        Me.tblFaces = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'tblFaces
        '
        Me.tblFaces.AutoScroll = True
        Me.tblFaces.ColumnCount = 2
        Me.tblFaces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFaces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFaces.Location = New System.Drawing.Point(3, 43)
        Me.tblFaces.Name = "tblFaces"
        Me.tblFaces.RowCount = 2
        Me.tblFaces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFaces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFaces.Size = New System.Drawing.Size(569, 102)
        Me.tblFaces.TabIndex = 0
        '
        'frmAndroidSMSFaces
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 438)
        Me.Controls.Add(Me.tblFaces)
        Me.Name = "frmAndroidSMSFaces"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblFaces As System.Windows.Forms.TableLayoutPanel
End Class
