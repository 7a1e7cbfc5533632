''' <summary>
''' The account: e-mail verification. An account whose address is not verified is asked to
''' verify it after signing in (frmVerifyEmail, the home page not yet open); its button has the
''' account server's stand-in mail the link again, and once that link is opened the window goes and
''' the home page opens. Cancel signs out an account that may not skip the verification.
''' </summary>
<TestFixture>
Public Class VerifyTests

    Private Const Dan As String = "{""accounts"": [{""id"": ""10004"", ""name"": ""dan@example.com"", ""password"": ""dan-secret"", ""deviceid"": ""pc-4"", ""MailVerify"": false}]}"

    ''' <summary>Signs in through the shown sign-in window; the verification window, once its buttons show.</summary>
    Private Shared Function SignInUnverified(f As SoldeLia.frmLogin) As SoldeLia.frmVerifyEmail
        f.Controls.Find("txtUserName", True)(0).Text = "dan@example.com"
        f.Controls.Find("txtPassword", True)(0).Text = "dan-secret"
        CType(f.Controls.Find("btnLogin", True)(0), Button).PerformClick()
        Dim verify As SoldeLia.frmVerifyEmail = Nothing
        Assert.IsTrue(NearbyTests.WaitFor(Function()
                                              verify = Application.OpenForms.OfType(Of SoldeLia.frmVerifyEmail)().FirstOrDefault()
                                              Return verify IsNot Nothing AndAlso verify.Controls.Find("btnOK", True)(0).Visible
                                          End Function), "the unverified account is not asked to verify")
        Assert.IsNull(SoldeLia.frmMain.NoPaddingDockContentsPanel, "the home page opened before the address was verified")
        Return verify
    End Function

    <Test>
    Public Sub UnverifiedAccountIsAskedToVerifyAndGoesOnOnceTheMailedLinkIsOpened()
        RegisterTests.WithSignInWindow(
            Sub(f, server)
                Dim verify As SoldeLia.frmVerifyEmail = SignInUnverified(f)
                CType(verify.Controls.Find("btnOK", True)(0), Button).PerformClick()
                Assert.IsTrue(server.Mailbox.ContainsKey("dan@example.com"), "the mail was not sent again")
                Dim texts = {"btnOK", "btnCancel", "lblErrInfo"}.Select(Function(c) verify.Controls.Find(c, True)(0).Text)
                CollectionAssert.IsEmpty(texts.Intersect({"btnOK", "btnCancel", "lblVerifyEmailMessage"}), "the window shows language keys")
                Using web As New Net.WebClient()
                    web.DownloadString(server.Mailbox("dan@example.com"))
                End Using
                Assert.IsTrue(NearbyTests.WaitFor(Function() verify.IsDisposed AndAlso SoldeLia.frmMain.NoPaddingDockContentsPanel IsNot Nothing),
                              "the home page did not open once the address was verified")
                Assert.IsTrue(AirSocket.Instance.User.MailVerify)
            End Sub, Dan)
    End Sub

    <Test>
    Public Sub CancelSignsOutAnAccountThatMayNotSkipTheVerification()
        RegisterTests.WithSignInWindow(
            Sub(f, server)
                CType(SignInUnverified(f).Controls.Find("btnCancel", True)(0), Button).PerformClick()
                Assert.IsNull(AirSocket.Instance.User, "the account skipped a verification it may not skip")
                Assert.IsTrue(NearbyTests.WaitFor(Function() f.Visible), "the sign-in window is not back")
                Assert.IsNull(SoldeLia.frmMain.NoPaddingDockContentsPanel, "the home page opened unverified")
            End Sub, Dan)
    End Sub

End Class
