''' <summary>
''' Job 6, nearby devices: the nearby list (discovery on 127.0.0.1, the default nearby address) shows
''' a computer that says HELLO, and discovery forgets it when it says BYE. The other computer is
''' the test's own socket on 127.0.0.1: a second copy bound to the same port on this machine gets
''' none of the first one's datagrams (unicast reaches one socket of a port).
''' </summary>
<TestFixture>
Public Class NearbyTests

    <Test>
    Public Sub AComputerThatSaysHelloIsListedAndByeRemovesIt()
        Dim form As New SoldeLia.frmNearbyDeviceListview(New AirUser())
        Dim peer As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
        Try
            form.Show()
            Application.DoEvents()
            Assert.IsTrue(SoldeLia.NearbyHelper.Nearby.IsRunning, "the nearby list starts no discovery")
            Say(peer, "HELLO")
            Dim list As ListView = All(form).OfType(Of ListView)().First()
            Assert.IsTrue(WaitFor(Function() list.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = "Other PC")),
                          "the computer that said HELLO is not listed")
            Assert.AreEqual("127.0.0.1", SoldeLia.NearbyHelper.Devices.Single(Function(d) d.ID = "peer-1").Address)

            Say(peer, "BYE")
            Assert.IsTrue(WaitFor(Function() Not SoldeLia.NearbyHelper.Devices.Any(Function(d) d.ID = "peer-1")),
                          "a computer that said BYE is still known")
        Finally
            peer.Close()
            form.Close()
            SoldeLia.NearbyHelper.Nearby.Stop()
        End Try
    End Sub

    Private Shared Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Private Shared Sub Say(peer As Net.Sockets.UdpClient, kind As String)
        Dim data As Byte() = Text.Encoding.UTF8.GetBytes(String.Join(vbTab, "NEARBY1", kind, "peer-1", "Other PC"))
        peer.Send(data, data.Length, New Net.IPEndPoint(Net.IPAddress.Loopback, SoldeLia.NearbyHelper.Nearby.Port))
    End Sub

    Friend Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < deadline
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function

End Class
