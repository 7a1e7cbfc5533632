<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewVersionInfoWebPage
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewVersionInfoWebPage))
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.pnlDragDrop = New SoldeLia.TransparentPanel()
        Me.lblInfo = New System.Windows.Forms.LinkLabel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.pnlContainer.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.ColorBorderMouseDown = System.Drawing.Color.Transparent
        Me.pnlContainer.ColorBorderMouseOver = System.Drawing.Color.Transparent
        Me.pnlContainer.ColorBorderNormal = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.pnlDragDrop)
        Me.pnlContainer.Location = New System.Drawing.Point(1, 53)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(383, 208)
        Me.pnlContainer.TabIndex = 11
        '
        'pnlDragDrop
        '
        Me.pnlDragDrop.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlDragDrop.Location = New System.Drawing.Point(121, 55)
        Me.pnlDragDrop.Name = "pnlDragDrop"
        Me.pnlDragDrop.Size = New System.Drawing.Size(100, 50)
        Me.pnlDragDrop.TabIndex = 9
        '
        'lblInfo
        '
        Me.lblInfo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lblInfo.Location = New System.Drawing.Point(22, 22)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(158, 24)
        Me.lblInfo.TabIndex = 293
        Me.lblInfo.TabStop = True
        Me.lblInfo.Text = "New version information"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInfo.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(225, Byte), Integer))
        '
        'picIcon
        '
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.Location = New System.Drawing.Point(20, 3)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(120, 44)
        Me.picIcon.TabIndex = 295
        Me.picIcon.TabStop = False
        '
        'btnclose
        '
        Me.btnclose.ColorFilter = Nothing
        Me.btnclose.ColorFilterActive = False
        Me.btnclose.ColorMouseDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.btnclose.ColorMouseOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.btnclose.ColorNormal = System.Drawing.Color.Transparent
        Me.btnclose.ColorStrokeMouseOver = System.Drawing.Color.Transparent
        Me.btnclose.Image = Global.SoldeLia.My.Resources.Resources.Btn_close_normal
        Me.btnclose.ImageDisable = Nothing
        Me.btnclose.ImageMouseDown = Global.SoldeLia.My.Resources.Resources.Btn_close_Pressed
        Me.btnclose.ImageMouseOver = Global.SoldeLia.My.Resources.Resources.Btn_close_hover
        Me.btnclose.Location = New System.Drawing.Point(330, 0)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.PaddingFore = New System.Windows.Forms.Padding(0)
        Me.btnclose.Size = New System.Drawing.Size(45, 45)
        Me.btnclose.TabIndex = 11
        Me.btnclose.Text = "X"
        Me.btnclose.TextColor = System.Drawing.Color.WhiteSmoke
        '
        'frmNewVersionInfoWebPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(385, 262)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNewVersionInfoWebPage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnclose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents lblInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents pnlDragDrop As TransparentPanel
End Class
