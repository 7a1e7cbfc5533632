''' <summary>
''' Job 8, notifications: the floating notification belongs to one phone link and closes when the
''' phone drops the link. The phone is the test's own listener on 127.0.0.1.
''' </summary>
<TestFixture>
Public Class NotificationTests

    <Test>
    Public Sub FloatingNotificationClosesWhenThePhoneDropsTheLink()
        Dim phone As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        phone.Start()
        Dim port As Integer = CType(phone.LocalEndpoint, Net.IPEndPoint).Port
        Dim link As New quameVik.Android.AirSocket(port.ToString(), "127.0.0.1")
        Dim f As New SoldeLia.frmFloatingNotify(link)
        Try
            Assert.IsTrue(link.Connect())
            Dim accepted As Net.Sockets.TcpClient = phone.AcceptTcpClient()
            f.Show()
            Application.DoEvents()
            Assert.IsTrue(f.Visible)

            accepted.Close()
            Assert.IsTrue(NearbyTests.WaitFor(Function() f.IsDisposed OrElse Not f.Visible), "the notification stays after the link dropped")
        Finally
            If Not f.IsDisposed Then f.Close()
            link.Close()
            phone.Stop()
        End Try
    End Sub

End Class
