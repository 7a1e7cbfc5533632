<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBDevice
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                RemoveHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
                RemoveHandler UsbManager.Manager.OnUsbStateChanged, AddressOf OnUsbStateChanged
                ' The driver manager keeps the last window that took the driver work; a disposed one lets go of it.
                If AndroidUsbDriverManager.Manager.DoDriverDownloadInstall?.Target Is Me Then AndroidUsbDriverManager.Manager.DoDriverDownloadInstall = Nothing
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是Windows 窗体设计器所必需的
    '可以使用Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUSBDevice))
        Me.pnlMain = New quameVik.Components.tbPanel
        Me.btnclose = New quameVik.Components.tbButton
        Me.pnlTop = New quameVik.Components.tbPanel
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.BorderColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.pnlMain.BorderWidth = 1
        Me.pnlMain.Controls.Add(Me.btnclose)
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Location = New System.Drawing.Point(8, 8)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.RoundCorner = False
        Me.pnlMain.Size = New System.Drawing.Size(228, 263)
        Me.pnlMain.TabIndex = 27
        '
        'btnclose
        '
        Me.btnclose.ActiveImage = CType(resources.GetObject("btnclose.ActiveImage"), System.Drawing.Image)
        Me.btnclose.Alpha = 255
        Me.btnclose.BackColor = System.Drawing.Color.Transparent
        Me.btnclose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnclose.CustomImage = Nothing
        Me.btnclose.ForeColor = System.Drawing.Color.White
        Me.btnclose.Image = CType(resources.GetObject("btnclose.Image"), System.Drawing.Image)
        Me.btnclose.Location = New System.Drawing.Point(210, 1)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(15, 15)
        Me.btnclose.TabIndex = 24
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.BorderColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.pnlTop.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.pnlTop.BorderWidth = 1
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.RoundCorner = False
        Me.pnlTop.Size = New System.Drawing.Size(228, 100)
        Me.pnlTop.TabIndex = 26
        '
        'frmUSBDevice
        '
        Me.ClientSize = New System.Drawing.Size(244, 279)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmUSBDevice"
        Me.Opacity = 0.8
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
