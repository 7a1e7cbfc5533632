''' <summary>
''' Keeps pnlDeviceSelect pinned to the right edge of the control and centred vertically. It
''' repositions the panel whenever a device icon arrives or a connection succeeds, and does so on
''' the UI thread. It also passes grid selection changes on as DeviceSelectionChanged and starts or
''' stops the mcpMoveCloud animation for hostDevice.
''' </summary>
Public Class ucVNCDeviceSelect
    Inherits System.Windows.Forms.UserControl

    Private blnFirstLoad As Boolean = True

    ''' <summary>The mirror this control is laid over.</summary>
    Public Property hostDevice As VNCHost

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' The flag attaches the shared-event handlers only once per instance, even if OnLoad runs
        ' again; without it, each event would reposition the panel twice.
        If blnFirstLoad Then
            blnFirstLoad = False
            AddHandler Master.Socket.DeviceIconDownloadCallBack, AddressOf MyDeviceMgrHelper_DeviceChanged
            AddHandler frmVNC.OnConnectSuccess, AddressOf MyDeviceMgrHelper_DeviceConnected
        End If
    End Sub

    Private Sub MyDeviceMgrHelper_DeviceConnected(ByVal sender As Object, e As quameVik.Android.AirEventArgs)
        Me.SetPanelLocation()
    End Sub

    Public Event DeviceSelectionChanged As EventHandler

    Public Sub mdgvDevice_SelectionChanged(ByVal sender As Object, e As System.EventArgs)
        RaiseEvent DeviceSelectionChanged(sender, e)
    End Sub

    Private Sub MyDeviceMgrHelper_DeviceChanged(ByVal sender As Object, ByVal e As quameVik.Android.AirDeviceIconArgs)
        Me.SetPanelLocation()
    End Sub

    Private Sub SetPanelLocation()
        If Not Me.InvokeRequired Then
            ' The panel is hidden only when this control is the sole child of its parent.
            Me.pnlDeviceSelect.Visible = Me.Parent Is Nothing OrElse Me.Parent.Controls.Count > 1
            Me.pnlDeviceSelect.Left = Me.Width - Me.pnlDeviceSelect.Width
            ' Integer division centres the panel vertically; for example, a height of 300 and a
            ' panel height of 100 give a Top of 100.
            Me.pnlDeviceSelect.Top = (Me.Height - Me.pnlDeviceSelect.Height) \ 2
        Else
            ' BeginInvoke posts this same method to the UI thread and returns without waiting.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.SetPanelLocation))
        End If
    End Sub

    Public Sub StartMoveCloud()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.StartMoveCloud))
        Else
            ' The TryCast returns Nothing when the VNC parent is not a Control.
            mcpMoveCloud.StartMoveCloud(hostDevice.Content.Parent, TryCast(VNCGlobal.GetVNCParent(Me.hostDevice), Control))
        End If
    End Sub

    Public Sub StopMoveCloud()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.StopMoveCloud))
        Else
            mcpMoveCloud.StopMoveCloud()
        End If
    End Sub

End Class
