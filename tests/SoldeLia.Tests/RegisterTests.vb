''' <summary>
''' The account beyond the password: registering from the sign-in window, and the third-party
''' sign-in it opens, against the account server's stand-in (LoginTests.StartAccountServer).
''' </summary>
<TestFixture>
Public Class RegisterTests

    ''' <summary>Runs steps on a shown sign-in window against the stand-in with these accounts (the sample account by default), then cleans up.</summary>
    Friend Shared Sub WithSignInWindow(steps As Action(Of SoldeLia.frmLogin, AccountServer.AccountListener), Optional accounts As String = Nothing)
        Dim server = LoginTests.StartAccountServer(If(accounts, LoginTests.Amy.Replace("DEVICES", "")))
        Dim f As New SoldeLia.frmLogin()
        Try
            f.Show()
            Application.DoEvents()
            steps(f, server)
        Finally
            If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Dispose()
            f.Dispose()
            LoginTests.StopAccountServer(server)
            SoldeLia.Master.User = Nothing
        End Try
    End Sub

    ''' <summary>Clicks a link of the window as the user does.</summary>
    Private Shared Sub ClickLink(f As Form, name As String)
        Dim lnk As LinkLabel = CType(f.Controls.Find(name, True)(0), LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
    End Sub

    Private Shared Function MainWindowShown() As Boolean
        Return NearbyTests.WaitFor(Function() SoldeLia.MainForm.Instance IsNot Nothing AndAlso SoldeLia.MainForm.Instance.Visible)
    End Function

    <Test>
    Public Sub RegisteringANewAccountSignsItIn()
        WithSignInWindow(
            Sub(f, server)
                Dim err As Control = f.Controls.Find("lblErrInfo", True)(0)
                f.Controls.Find("txtUserName", True)(0).Text = "amy@example.com"
                f.Controls.Find("txtPassword", True)(0).Text = "not-amys"
                ClickLink(f, "lnkRegister")
                Assert.IsTrue(NearbyTests.WaitFor(Function() err.Text.Length > 0), "a taken account was registered")
                StringAssert.Contains("account exists", err.Text)

                f.Controls.Find("txtUserName", True)(0).Text = "dan@example.com"
                f.Controls.Find("txtPassword", True)(0).Text = "dan-secret"
                ClickLink(f, "lnkRegister")
                Assert.IsTrue(MainWindowShown(), "the new account is not signed in")
                Assert.AreEqual("dan@example.com", SoldeLia.Master.User.Account)
                Assert.AreEqual("dan", SoldeLia.Master.User.NickName)
            End Sub)
    End Sub

    <Test>
    Public Sub ThirdPartySignInSignsInTheAccountWhosePhoneScanned()
        WithSignInWindow(
            Sub(f, server)
                server.ScanThirdParty("amy@example.com")
                ClickLink(f, "lnkThirdParty")
                Assert.IsTrue(MainWindowShown(), "the scanned account is not signed in")
                Assert.AreEqual("amy@example.com", SoldeLia.Master.User.Account)
                Assert.IsFalse(Application.OpenForms.OfType(Of SoldeLia.frmThirdPartyLogin)().Any(), "the third-party window stayed")
            End Sub)
    End Sub

End Class
