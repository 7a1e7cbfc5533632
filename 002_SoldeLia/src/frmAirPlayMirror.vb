''' <summary>
''' The window that shows a screen cast to this PC's receiver (AirPlay.AirPlay): the sender's frames as
''' they arrive (MyAirPlay.RenderVideo), until it closes. The cast window hosts it while the cast
''' lasts; the USB device windows hide such windows when a phone connects.
''' </summary>
Public Class frmAirPlayMirror
    Inherits frmPngBase

    Friend picScreen As New PictureBox() With {.Name = "picScreen", .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

    Public Sub New(dev As quameVik.CoreModule.AirPlayDevice)
        MyBase.New()
        Me.Device = dev
        Me.Text = dev.Name
        Me.Controls.Add(Me.picScreen)
        AddHandler quameVik.CoreModule.MyAirPlay.RenderVideo, AddressOf Me.OnRenderVideo
    End Sub

    Public ReadOnly Property Device As quameVik.CoreModule.AirPlayDevice

    ''' <summary>
    ''' A frame of a sender, on the receiver's thread: shown when it is this window's.
    ''' </summary>
    Private Sub OnRenderVideo(sender As Object, dev As quameVik.CoreModule.AirPlayDevice)
        Dim img As Image = dev.Image
        If dev.DeviceID <> Me.Device.DeviceID OrElse img Is Nothing OrElse Not Me.IsHandleCreated OrElse Me.IsDisposed Then Return
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             Dim old As Image = Me.picScreen.Image
                                             Me.picScreen.Image = img
                                             If old IsNot Nothing Then old.Dispose()
                                         End Sub))
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        RemoveHandler quameVik.CoreModule.MyAirPlay.RenderVideo, AddressOf Me.OnRenderVideo
        MyBase.OnFormClosed(e)
    End Sub

End Class
