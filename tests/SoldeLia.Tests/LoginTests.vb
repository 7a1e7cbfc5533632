''' <summary>
''' Job 2, the account: a sign-in that the account socket does not grant shows an error and gives
''' the fields back; empty fields start no sign-in.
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

End Class
