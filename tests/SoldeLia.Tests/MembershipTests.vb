''' <summary>
''' Membership: the device limit window's Go Premium opens the membership window, which shows
''' the account's membership as the account server's stand-in answers it (always unpaid) with the
''' account's device limit; getting a membership goes the purchase path and stays unpaid, so a bought
''' function stays refused. Without a signed-in account nothing is read and none can be asked for.
''' </summary>
<TestFixture>
Public Class MembershipTests

    <Test>
    Public Sub GoPremiumShowsTheUnpaidMembershipAndGettingOneStaysUnpaid()
        Dim account As String = LoginTests.Amy.Replace("DEVICES", LoginTests.DeviceRecord("phone-x", 1)).Replace("""deviceid"": ""pc-1""", """deviceid"": ""pc-1"", ""max_devices"": LIMIT")
        Dim server = LoginTests.StartAccountServer(account.Replace("LIMIT", "1"))
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            SoldeLia.Master.Socket = AirSocket.Instance
            SoldeLia.Master.User = AirSocket.Instance.User
            ' The account's limit changes on the server after sign-in: the window reads it anew.
            IO.File.WriteAllText(LoginTests.AccountsFile(New Uri(AirSetting.UrlUpdateDevice).Port), account.Replace("LIMIT", "4"))
            Using f As New SoldeLia.frmMaxDeviceUnbind(Nothing)
                f.Show()
                CType(f.Controls.Find("btnGoPremium", True)(0), Button).PerformClick()
                Dim membership As SoldeLia.frmFreeMembership = SoldeLia.frmFreeMembership.Instance
                Dim hint As Control = membership.Controls.Find("lblHimt", True)(0)
                Dim btnGet As Button = CType(membership.Controls.Find("btnGet", True)(0), Button)
                Assert.IsTrue(membership.Visible, "the membership window did not open")
                Assert.IsTrue(NearbyTests.WaitFor(Function() btnGet.Enabled), "the membership was not read")
                StringAssert.Contains("Unpaid", hint.Text)
                StringAssert.Contains("up to 4 devices", hint.Text, "the device limit is not the account's")
                Assert.AreEqual(4, AirSocket.Instance.User.MaxDeviceCount)

                btnGet.PerformClick()
                Assert.IsFalse(btnGet.Enabled, "the button stays usable while asking")
                Assert.IsTrue(NearbyTests.WaitFor(Function() btnGet.Enabled), "the purchase path did not answer")
                StringAssert.Contains("not paid", hint.Text)
                StringAssert.Contains("Unpaid", hint.Text)
                Assert.IsFalse(AirSocket.Instance.User.CheckFunctionCanUse(CastFunction.RemoteAndAirPlay, Nothing), "an unpaid account may use a bought function")
                membership.Close()
            End Using
        Finally
            SoldeLia.Master.User = Nothing
            SoldeLia.Master.Socket = Nothing
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub WithoutASignedInAccountTheMembershipIsNotReadAndNoneCanBeGot()
        SoldeLia.Master.Socket = AirSocket.Instance
        AirSocket.Instance.User = Nothing
        Dim membership As SoldeLia.frmFreeMembership = SoldeLia.frmFreeMembership.Instance
        Try
            membership.Show()
            Dim hint As Control = membership.Controls.Find("lblHimt", True)(0)
            Assert.IsTrue(NearbyTests.WaitFor(Function() hint.Text <> ""), "the window shows nothing")
            StringAssert.Contains("could not be read", hint.Text)
            Assert.IsFalse(CType(membership.Controls.Find("btnGet", True)(0), Button).Enabled, "a membership can be asked for without an account")
        Finally
            membership.Close()
            SoldeLia.Master.Socket = Nothing
        End Try
    End Sub

End Class
