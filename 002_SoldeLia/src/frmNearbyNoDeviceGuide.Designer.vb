<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNearbyNoDeviceGuide
    Inherits quameVik.Components.tbBaseGuiForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMain As System.Windows.Forms.LinkLabel
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNearbyNoDeviceGuide))
        Me.lblMain = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lblMain
        '
        Me.lblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblMain.LinkColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblMain.Location = New System.Drawing.Point(0, 0)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(339, 384)
        Me.lblMain.TabIndex = 0
        Me.lblMain.TabStop = True
        Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMain.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(244, Byte), Integer))
        '
        'frmNearbyNoDeviceGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 384)
        Me.Controls.Add(Me.lblMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNearbyNoDeviceGuide"
        Me.Padding = New System.Windows.Forms.Padding(20, 13, 7, 13)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfer"
        Me.ResumeLayout(False)

    End Sub
End Class
