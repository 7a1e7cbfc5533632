''' <summary>
''' The device management page of the main window: the signed-in account's devices, one row each.
''' </summary>
Public Class frmManagement
    Inherits tbBaseGuiForm

    Public Sub New()
        Me.InitializeComponent()
        Me.colName.Text = GetMultiLanguage("manage_device_name", "Device")
        Me.colID.Text = GetMultiLanguage("manage_device_id", "ID")
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then Me.RefreshDevices()
    End Sub

    Private Sub RefreshDevices()
        Me.lvwDevice.BeginUpdate()
        Me.lvwDevice.Items.Clear()
        Dim user As AirUser = Master.User
        If user IsNot Nothing AndAlso user.Devices IsNot Nothing Then
            For Each pair As KeyValuePair(Of String, AirDevice) In user.Devices
                Dim item As ListViewItem = Me.lvwDevice.Items.Add(pair.Value.Name)
                item.SubItems.Add(pair.Key)
            Next
        End If
        Me.lvwDevice.EndUpdate()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwDevice = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colID = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'lvwDevice
        '
        Me.lvwDevice.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colID})
        Me.lvwDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDevice.FullRowSelect = True
        Me.lvwDevice.Name = "lvwDevice"
        Me.lvwDevice.TabIndex = 0
        Me.lvwDevice.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Width = 300
        '
        'colID
        '
        Me.colID.Width = 300
        '
        'frmManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.lvwDevice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManagement"
        Me.Text = "frmManagement"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lvwDevice As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colID As System.Windows.Forms.ColumnHeader

End Class
