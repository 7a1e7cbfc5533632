''' <summary>
''' Casting to this PC's receiver: the cast window starts the receiver (AirPlay auto-start); the stand-in
''' phone sending to its port appears in the window with its frames, and when it stops the window shows its
''' code again. Closing the window stops the receiver.
''' </summary>
<TestFixture>
Public Class AirPlayTests

    <Test>
    Public Sub SenderCastingToTheReceiverAppearsInTheCastWindowAndEnds()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim frm As New SoldeLia.frmSOS(Nothing)
        Try
            AirSetting.IsFirstRunAirDroidCast = False
            AirSetting.IsAirPlayAutoRun = True
            frm.Show()
            Assert.IsTrue(SoldeLia.AirPlay.AirPlay.IsRunning, "the window starts no receiver")
            StringAssert.StartsWith("casting to", phone.StartAirPlay("127.0.0.1:" & quameVik.CoreModule.MyAirPlay.PortMirror))
            Dim pic As PictureBox = Nothing
            Assert.IsTrue(NearbyTests.WaitFor(Function()
                                                  Dim mirror = frm.Controls.OfType(Of SoldeLia.frmAirPlayMirror)().FirstOrDefault()
                                                  pic = If(mirror Is Nothing, Nothing, mirror.Controls.Find("picScreen", False).OfType(Of PictureBox)().FirstOrDefault())
                                                  Return pic IsNot Nothing AndAlso pic.Visible AndAlso pic.Image IsNot Nothing
                                              End Function, 20), "the sender's screen does not appear")
            Assert.AreEqual(New Size(Global.Phone.PhoneServer.ScreenWidth, Global.Phone.PhoneServer.ScreenHeight), pic.Image.Size)
            Assert.IsTrue(SoldeLia.frmSOS.HasAirPlayForm(), "the window is not found as the receiver's")
            Assert.AreEqual(phone.DeviceId, frm.Controls.Find("lblTitle", True)(0).Text)
            phone.StopAirPlay()
            Assert.IsTrue(NearbyTests.WaitFor(Function() Not frm.Controls.OfType(Of SoldeLia.frmAirPlayMirror)().Any() AndAlso frm.Controls.Find("pnlMain", True)(0).Visible), "the window does not return to its code")
            Assert.IsFalse(SoldeLia.frmSOS.HasAirPlayForm())
        Finally
            frm.Close()
            phone.Dispose()
        End Try
        Assert.IsFalse(SoldeLia.AirPlay.AirPlay.IsRunning, "the receiver runs on after its window")
    End Sub

End Class
