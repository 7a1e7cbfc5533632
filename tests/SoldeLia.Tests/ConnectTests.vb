''' <summary>
''' Job 4, connecting a phone: the connecting window links the device through the account's socket,
''' marks it connected and says so; without a device it reports a failure.
''' </summary>
<TestFixture>
Public Class ConnectTests

    <Test>
    Public Sub ConnectingWindowReportsTheLinkOrItsFailure()
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim phone As New AirDevice With {.Address = "127.0.0.1", .Port = 8888, .Name = "Phone A"}
        Dim good As New SoldeLia.frmConnectingDevice(Nothing, phone)
        Dim bad As New SoldeLia.frmConnectingDevice(Nothing, Nothing)
        Try
            Dim succeeded As Boolean = False
            Dim failed As Boolean = False
            AddHandler good.OnConnectSuccess, Sub(e) succeeded = True
            AddHandler bad.OnConnectFailed, Sub(s, e) failed = True
            good.Show()
            good.ConnectDevice(Nothing, EventArgs.Empty)
            bad.ConnectDevice(Nothing, EventArgs.Empty)
            Assert.IsTrue(NearbyTests.WaitFor(Function() succeeded AndAlso failed, 5), "no answer from the connecting window")
            Assert.AreEqual(AirDeviceStatus.Connected, phone.DeviceStatus)
        Finally
            good.Close()
            bad.Dispose()
            SoldeLia.Master.Socket = Nothing
        End Try
    End Sub

End Class
