Imports BrightIdeasSoftware

Partial Class frmDeviceListViewBase

    ''' <summary>
    ''' The devices shown when the window opens, by device id; SetInterface puts each in the list.
    ''' </summary>
    Protected mAirDevices As New Dictionary(Of String, AirDevice)

    ''' <summary>
    ''' The list of devices, one item per AirDevice; it fills the container panel.
    ''' </summary>
    Protected WithEvents lvwDev As ObjectListView

    Private Sub CreateDeviceList()
        If lvwDev IsNot Nothing Then Return
        lvwDev = New ObjectListView()
        lvwDev.Dock = DockStyle.Fill
        lvwDev.BorderStyle = System.Windows.Forms.BorderStyle.None
        lvwDev.View = View.Details
        lvwDev.FullRowSelect = True
        lvwDev.HeaderStyle = ColumnHeaderStyle.None
        lvwDev.Columns.Add(New OLVColumn() With {.AspectName = "Name", .FillsFreeSpace = True})
        Me.pnlContainer.Controls.Add(lvwDev)
        lvwDev.BringToFront()
    End Sub

    ''' <summary>
    ''' Gives the window's font to every control inside ctl.
    ''' </summary>
    Private Sub InitAllFont(ctl As Control)
        For Each child As Control In ctl.Controls
            child.Font = ctl.Font
            InitAllFont(child)
        Next
    End Sub

End Class
