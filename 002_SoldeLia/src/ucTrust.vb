Imports quameVik.Android
Imports quameVik.CoreFoundation
Public Class ucTrust

    Private checked As Boolean

    ''' <summary>The trusted device shown in the panel above the list; the delete item removes it.</summary>
    Private mDevice As AirDevice

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.BackColor = Color.White

        ' Both panels are set white to match the control's own background.
        Me.pnlTrustDevice.BackColor = Color.White
        Me.pnlNoTrust.BackColor = Color.White


        ' Fill docking sizes the control to its parent, overriding the designer size.
        Me.Dock = DockStyle.Fill

        Me.InitControl()


    End Sub

    Private Sub InitControl()
        AddHandler Me.dgvTrustList.CellClick, AddressOf dgvTrustList_CellMouseClick
        AddHandler Me.cmsDelete.Click, AddressOf cmsDelete_Click
        AddHandler AirFileDB.GetInstance().TrustChenged, AddressOf OnTrustChanged
        AddHandler Me.Disposed, Sub() RemoveHandler AirFileDB.GetInstance().TrustChenged, AddressOf OnTrustChanged
        Me.BindTrustList()
    End Sub

    ''' <summary>A phone trusted or removed elsewhere (its link, another window) shows here at once.</summary>
    Private Sub OnTrustChanged(sender As Object, e As EventArgs)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.BindTrustList))
    End Sub

    Private Sub BindRemark()


    End Sub

    Private Sub BindTrustList()
        Me.BindTrustList(AirFileDB.GetInstance().GetTrust())
    End Sub


    Private Sub dgvTrustList_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then Return
        Me.ShowTrust(CType(Me.dgvTrustList.Rows(e.RowIndex).Tag, AirDevice))
    End Sub

    Private Sub ShowTrust(device As AirDevice)
        mDevice = device
        Me.lblDeviceName.Text = device.DeviceName
        Me.lblIPAddress.Text = device.ip
    End Sub

    ''' <summary>
    ''' The list of the trusted devices, the first shown above it; without any, the no-device view.
    ''' </summary>
    Private Sub BindTrustList(devices As List(Of AirDevice))
        Me.dgvTrustList.Rows.Clear()
        For Each dev As AirDevice In devices
            Dim i As Integer = Me.dgvTrustList.Rows.Add(dev.DeviceName, dev.ip)
            Me.dgvTrustList.Rows(i).Tag = dev
        Next
        Dim blnAny As Boolean = devices.Count > 0
        Me.pnlTrustDevice.Visible = blnAny
        Me.dgvTrustList.Visible = blnAny
        Me.pnlNoTrust.Visible = Not blnAny
        Me.lblNoDevice.Visible = Not blnAny
        Me.PictureBox1.Visible = Not blnAny
        If blnAny Then Me.ShowTrust(If(devices.Find(Function(d) mDevice IsNot Nothing AndAlso d.DeviceID = mDevice.DeviceID), devices(0)))
    End Sub


    Public Sub ShowTrust()
        Me.BindTrustList()
    End Sub


    Private Sub cmsDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        If mDevice Is Nothing Then Return
        AirFileDB.GetInstance().DeleteTrustByDevice(mDevice.DeviceID)
        Me.BindTrustList()
    End Sub


End Class
