<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBDeviceControl
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            RemoveHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
            RemoveHandler UsbManager.Manager.OnAndroidNeedEnableUsbDebug, AddressOf OnAndroidDeviceNeedEnableUsbDebug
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
        Me.btnclose = New quameVik.Components.tbButton()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.BorderColor = System.Drawing.Color.Transparent
        Me.pnlMain.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.pnlMain.BorderWidth = 0
        Me.pnlMain.Controls.Add(Me.btnclose)
        Me.pnlMain.Location = New System.Drawing.Point(1, 1)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(499, 298)
        Me.pnlMain.TabIndex = 1
        '
        'btnclose
        '
        Me.btnclose.BackgroundImage = Global.SoldeLia.My.Resources.Windows_Close
        Me.btnclose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnclose.FlatAppearance.BorderSize = 0
        Me.btnclose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose.FontSize = 12.0!
        Me.btnclose.HasCanceled = False
        Me.btnclose.LineColor = System.Drawing.Color.Empty
        Me.btnclose.Location = New System.Drawing.Point(464, 12)
        Me.btnclose.Margin = New System.Windows.Forms.Padding(8)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.SelectedHoverTextColor = System.Drawing.Color.Empty
        Me.btnclose.SelectedTextColor = System.Drawing.Color.Empty
        Me.btnclose.Size = New System.Drawing.Size(17, 17)
        Me.btnclose.TabIndex = 63
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'frmUSBDeviceControl
        '
        Me.ClientSize = New System.Drawing.Size(500, 299)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmUSBDeviceControl"
        Me.Text = "frmUSBDeviceControl"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
End Class
