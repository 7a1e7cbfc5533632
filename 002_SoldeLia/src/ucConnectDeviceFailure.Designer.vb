Imports quameVik.Android

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucConnectDeviceFailure
    Inherits System.Windows.Forms.UserControl

    'Control 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucConnectDeviceFailure))
        Me.picLoadingFailure = New System.Windows.Forms.PictureBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblConnectedFailure = New System.Windows.Forms.LinkLabel()
        Me.btnRetry = New quameVik.Components.tbButton()
        CType(Me.picLoadingFailure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLoadingFailure
        '
        Me.picLoadingFailure.Image = CType(resources.GetObject("picLoadingFailure.Image"), System.Drawing.Image)
        Me.picLoadingFailure.Location = New System.Drawing.Point(-1, 1)
        Me.picLoadingFailure.Name = "picLoadingFailure"
        Me.picLoadingFailure.Size = New System.Drawing.Size(35, 35)
        Me.picLoadingFailure.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLoadingFailure.TabIndex = 9
        Me.picLoadingFailure.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblConnectedFailure)
        Me.pnlMain.Controls.Add(Me.btnRetry)
        Me.pnlMain.Controls.Add(Me.picLoadingFailure)
        Me.pnlMain.Location = New System.Drawing.Point(0, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(233, 39)
        Me.pnlMain.TabIndex = 20
        Me.pnlMain.TabStop = True
        '
        'lblConnectedFailure
        '
        Me.lblConnectedFailure.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblConnectedFailure.Font = New System.Drawing.Font("Microsoft YaHei UI", 11.0!)
        Me.lblConnectedFailure.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblConnectedFailure.LinkColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblConnectedFailure.Location = New System.Drawing.Point(50, 12)
        Me.lblConnectedFailure.Name = "lblConnectedFailure"
        Me.lblConnectedFailure.Size = New System.Drawing.Size(89, 18)
        Me.lblConnectedFailure.TabIndex = 1
        Me.lblConnectedFailure.TabStop = True
        Me.lblConnectedFailure.Text = "抱歉，服务器异常"
        Me.lblConnectedFailure.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(148, Byte), Integer))
        '
        'btnRetry
        '
        Me.btnRetry.BackColor = System.Drawing.Color.Transparent
        Me.btnRetry.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRetry.DefaultBackgroundImage = Nothing
        Me.btnRetry.FadeColor = System.Drawing.Color.Transparent
        Me.btnRetry.Font = New System.Drawing.Font("Microsoft YaHei UI", 11.0!, System.Drawing.FontStyle.Underline)
        Me.btnRetry.ForeColor = quameVik.Android.quameVikSetting.DEFAULT_BLUE
        Me.btnRetry.Highlight = System.Drawing.Color.Transparent
        Me.btnRetry.sDrawRounded = False
        Me.btnRetry.sDWidth = 102
        Me.btnRetry.Style = quameVik.Components.uStyle.Normal
        Me.btnRetry.Text = "重试一次"
        '
        'ucConnectDeviceFailure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "ucConnectDeviceFailure"
        Me.Size = New System.Drawing.Size(233, 48)
        CType(Me.picLoadingFailure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picLoadingFailure As PictureBox
    Friend WithEvents pnlMain As Panel
    Friend WithEvents lblConnectedFailure As LinkLabel
    Friend WithEvents btnRetry As quameVik.Components.tbButton
End Class
