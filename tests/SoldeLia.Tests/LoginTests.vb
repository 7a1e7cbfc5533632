''' <summary>
''' Job 2, the account: a sign-in that the account socket does not grant shows an error and gives
''' the fields back; empty fields start no sign-in. Against the account server's stand-in (its address
''' is the url_web_api server setting), the sample account opens the main window with that account.
''' </summary>
<TestFixture>
Public Class LoginTests

    <Test>
    Public Sub FailedSignInShowsItsErrorAndEnablesTheButtonAgain()
        Using f As New SoldeLia.frmLogin()
            f.Show()
            Application.DoEvents()
            Dim user As TextBox = CType(f.Controls.Find("txtUserName", True)(0), TextBox)
            Dim pwd As TextBox = CType(f.Controls.Find("txtPassword", True)(0), TextBox)
            Dim btn As Button = CType(f.Controls.Find("btnLogin", True)(0), Button)
            Dim err As Control = f.Controls.Find("lblErrInfo", True)(0)

            user.Text = "amy@example.com"
            pwd.Text = ""
            btn.PerformClick()
            Assert.IsNotEmpty(err.Text, "no message for an empty password")
            Assert.IsTrue(btn.Enabled, "an empty password started a sign-in")

            pwd.Text = "wrong"
            btn.PerformClick()
            Assert.IsFalse(btn.Enabled, "the button stays usable while signing in")
            Assert.IsTrue(NearbyTests.WaitFor(Function() btn.Enabled), "the button is not given back")
            Assert.IsNotEmpty(err.Text, "a failed sign-in shows no error")
            Assert.IsTrue(f.Visible, "the sign-in window went away")
            Assert.IsNull(SoldeLia.Master.User, "a failed sign-in set a user")
            f.Close()
        End Using
    End Sub

    <Test>
    Public Sub SignInAgainstTheAccountServerOpensTheMainWindow()
        Dim dir As String = TestContext.CurrentContext.TestDirectory
        Dim cfg As String = IO.Path.Combine(dir, "xy2Cfg.xml")
        Dim shipped As String = IO.File.ReadAllText(cfg)
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        IO.File.WriteAllText(cfg, shipped.Replace("</root>", "<url_web_api>http://127.0.0.1:" & port & "</url_web_api></root>"))
        AirSetting.LoadDomainName(True)
        Dim server As New AccountServer.AccountListener(port, IO.Path.Combine(dir, "accounts.json"))
        server.Start()
        Dim f As New SoldeLia.frmLogin()
        Try
            f.Show()
            Application.DoEvents()
            Dim btn As Button = CType(f.Controls.Find("btnLogin", True)(0), Button)
            f.Controls.Find("txtUserName", True)(0).Text = "amy@example.com"
            f.Controls.Find("txtPassword", True)(0).Text = "wrong"
            btn.PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() btn.Enabled), "the button is not given back")
            StringAssert.Contains("wrong account or password", f.Controls.Find("lblErrInfo", True)(0).Text)
            Assert.IsNull(SoldeLia.Master.User, "a wrong password set a user")

            f.Controls.Find("txtPassword", True)(0).Text = "amy-secret"
            btn.PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() SoldeLia.MainForm.Instance IsNot Nothing AndAlso SoldeLia.MainForm.Instance.Visible),
                          "the main window did not open")
            Assert.AreEqual("amy@example.com", SoldeLia.Master.User.Account)
            Assert.AreEqual("Amy", SoldeLia.Master.User.NickName)
        Finally
            If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Close()
            f.Dispose()
            server.Dispose()
            SoldeLia.Master.User = Nothing
            AirSocket.Instance.User = Nothing
            IO.File.WriteAllText(cfg, shipped)
            AirSetting.LoadDomainName(True)
        End Try
    End Sub

End Class
