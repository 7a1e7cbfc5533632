<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeighborInfo
    Inherits frmAirBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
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
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblMainInfo = New System.Windows.Forms.LinkLabel()
        Me.lblSubInfo = New System.Windows.Forms.LinkLabel()
        Me.btnInstall = New quameVik.Components.tbButton()
        Me.lnkHowToStart = New System.Windows.Forms.LinkLabel()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(0, 0)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabIndex = 9
        Me.picIcon.TabStop = False
        '
        'lblMainInfo
        '
        Me.lblMainInfo.AutoSize = True
        Me.lblMainInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblMainInfo.Name = "lblMainInfo"
        Me.lblMainInfo.TabIndex = 10
        Me.lblMainInfo.TabStop = True
        '
        'lblSubInfo
        '
        Me.lblSubInfo.AutoSize = True
        Me.lblSubInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblSubInfo.Name = "lblSubInfo"
        Me.lblSubInfo.TabIndex = 11
        Me.lblSubInfo.TabStop = True
        '
        'btnInstall
        '
        Me.btnInstall.ControlWidget = quameVik.Components.tbButtonColor.light
        Me.btnInstall.ForeColor = System.Drawing.Color.Black
        Me.btnInstall.Location = New System.Drawing.Point(0, 0)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.TabIndex = 12
        '
        'lnkHowToStart
        '
        Me.lnkHowToStart.AutoSize = True
        Me.lnkHowToStart.Location = New System.Drawing.Point(0, 0)
        Me.lnkHowToStart.Name = "lnkHowToStart"
        Me.lnkHowToStart.TabIndex = 13
        Me.lnkHowToStart.TabStop = True
        '
        'frmNeighborInfo
        '
        Me.ClientSize = New System.Drawing.Size(240, 80)
        Me.Controls.Add(Me.lnkHowToStart)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.lblSubInfo)
        Me.Controls.Add(Me.lblMainInfo)
        Me.Controls.Add(Me.picIcon)
        Me.Name = "frmNeighborInfo"
        Me.Text = "frmNeighborInfo"
        Me.Controls.SetChildIndex(Me.picIcon, 0)
        Me.Controls.SetChildIndex(Me.lblMainInfo, 0)
        Me.Controls.SetChildIndex(Me.lblSubInfo, 0)
        Me.Controls.SetChildIndex(Me.btnInstall, 0)
        Me.Controls.SetChildIndex(Me.lnkHowToStart, 0)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblMainInfo As LinkLabel
    Friend WithEvents lblSubInfo As LinkLabel
    Friend WithEvents btnInstall As quameVik.Components.tbButton
    Friend WithEvents lnkHowToStart As LinkLabel
End Class
