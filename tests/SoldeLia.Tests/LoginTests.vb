''' <summary>
''' The account: a sign-in that the account socket does not grant shows an error and gives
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
        Dim server = StartAccountServer(IO.File.ReadAllText(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "accounts.json")))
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
            If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Dispose()
            f.Dispose()
            SoldeLia.Master.User = Nothing
            StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub SignInWithTheServerStoppedSaysItCouldNotBeReached()
        Dim server As AccountServer.AccountListener = StartAccountServer(Amy.Replace("DEVICES", ""))
        server.Dispose()
        Try
            Using f As New SoldeLia.frmLogin()
                f.Show()
                Dim btn As Button = CType(f.Controls.Find("btnLogin", True)(0), Button)
                f.Controls.Find("txtUserName", True)(0).Text = "amy@example.com"
                f.Controls.Find("txtPassword", True)(0).Text = "amy-secret"
                btn.PerformClick()
                Assert.IsTrue(NearbyTests.WaitFor(Function() btn.Enabled), "the button is not given back")
                StringAssert.Contains("could not be reached", f.Controls.Find("lblErrInfo", True)(0).Text)
            End Using
        Finally
            StopAccountServer(server)
        End Try
    End Sub

    ''' <summary>
    ''' An account server's stand-in on a free port with the accounts given (JSON), the settings
    ''' pointed at it once it listens (on another port when one of its own ports took the one picked);
    ''' undo with StopAccountServer.
    ''' </summary>
    Friend Shared Function StartAccountServer(accounts As String) As AccountServer.AccountListener
        Dim server As AccountServer.AccountListener = Nothing
        Dim port As Integer
        Do While server Is Nothing
            port = FeedbackTests.FreePort()
            IO.File.WriteAllText(AccountsFile(port), accounts)
            server = New AccountServer.AccountListener(port, AccountsFile(port))
            Try
                server.Start()
            Catch ex As Net.Sockets.SocketException
                server.Dispose()
                IO.File.Delete(AccountsFile(port))
                server = Nothing
            End Try
        Loop
        Dim cfg As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "xy2Cfg.xml")
        IO.File.Copy(cfg, cfg & ".shipped", True)
        IO.File.WriteAllText(cfg, IO.File.ReadAllText(cfg).Replace("127.0.0.1:18080", "127.0.0.1:" & port))
        AirSetting.LoadDomainName(True)
        Return server
    End Function

    Friend Shared Function AccountsFile(port As Integer) As String
        Return IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "accounts-" & port & ".json")
    End Function

    Friend Shared Sub StopAccountServer(server As AccountServer.AccountListener)
        server.Dispose()
        IO.File.Delete(AccountsFile(New Uri(AirSetting.UrlUpdateDevice).Port))
        Dim cfg As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "xy2Cfg.xml")
        IO.File.Copy(cfg & ".shipped", cfg, True)
        AirSetting.LoadDomainName(True)
        AirSocket.Instance.User = Nothing
    End Sub

    Friend Const Amy As String = "{""accounts"": [{""id"": ""10001"", ""name"": ""amy@example.com"", ""password"": ""amy-secret"", ""nickname"": ""Amy"", ""deviceid"": ""pc-1"", ""devices"": [DEVICES]}]}"

    Friend Shared Function DeviceRecord(id As String, port As Integer) As String
        Return "{""device_id"": """ & id & """, ""device_name"": """ & id & """, ""model"": ""SP-1"", ""ip"": ""127.0.0.1"", ""port"": " & port & "}"
    End Function

    <Test>
    Public Sub SignedInAccountListsItsDevicesAndFollowsTheServersList()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim gone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        gone.Dispose()
        Dim server = StartAccountServer(Amy.Replace("DEVICES", DeviceRecord("on", phone.LanPort) & "," & DeviceRecord("off", gone.LanPort)))
        Try
            Dim socket As AirSocket = AirSocket.Instance
            socket.Login("amy@example.com", "amy-secret")
            Dim user As AirUser = socket.User
            Assert.AreEqual("10001", user.ID)
            Assert.AreEqual("Amy", user.NickName)
            Assert.AreEqual("pc-1", socket.DeviceID)
            Assert.AreEqual("10001", AirSetting.AccountID)
            Assert.AreEqual(2, user.Devices.Count)
            Assert.AreEqual(phone.LanPort, user.Devices("on").Port)
            Assert.AreEqual("127.0.0.1", user.Devices("on").IPForLan)
            Assert.AreEqual(AirDeviceStatus.STATUS_ONLINE, user.Devices("on").DeviceStatus, "the phone that answers is not online")
            Assert.AreEqual(AirDeviceStatus.OFFLINE, user.Devices("off").DeviceStatus)
            Assert.AreEqual(2, AirSocket.Devices.Count)
            Assert.AreEqual(server.MaxDevices, user.MaxDeviceCount, "the device limit is not the account's")

            Dim changed As New List(Of String)
            AddHandler user.OnDeviceChange, Sub(s, e) changed.Add(e.Device.DeviceID)
            IO.File.WriteAllText(AccountsFile(New Uri(AirSetting.UrlUpdateDevice).Port),
                                 Amy.Replace("DEVICES", DeviceRecord("on", phone.LanPort) & "," & DeviceRecord("new", phone.LanPort)))
            Assert.IsTrue(socket.RefreshDevices())
            CollectionAssert.AreEquivalent({"on", "new"}, user.Devices.Keys)
            CollectionAssert.AreEquivalent({"new", "off"}, changed, "the listeners did not hear of the device that came and the one that went")
        Finally
            StopAccountServer(server)
            phone.Dispose()
        End Try
    End Sub

    ''' <summary>Signs in through the sign-in window; the window, once its main window shows.</summary>
    Friend Shared Function SignInThroughTheWindow() As SoldeLia.frmLogin
        Dim f As New SoldeLia.frmLogin()
        f.Show()
        Application.DoEvents()
        f.Controls.Find("txtUserName", True)(0).Text = "amy@example.com"
        f.Controls.Find("txtPassword", True)(0).Text = "amy-secret"
        CType(f.Controls.Find("btnLogin", True)(0), Button).PerformClick()
        Assert.IsTrue(NearbyTests.WaitFor(Function() SoldeLia.MainForm.Instance IsNot Nothing AndAlso SoldeLia.MainForm.Instance.Visible), "the main window did not open")
        Return f
    End Function

    ''' <summary>
    ''' The sample account signed in through the sign-in window against a new account server's
    ''' stand-in (server), once its push channel is open; undo with EndSignIn.
    ''' </summary>
    Private Shared Function SignInWithThePushChannel(ByRef server As AccountServer.AccountListener) As SoldeLia.frmLogin
        server = StartAccountServer(Amy.Replace("DEVICES", ""))
        Dim connected As Boolean = False
        Dim handler As EventHandler(Of AirEventArgs) = Sub(s, e) If e.Type = AirMsgType.Connect Then connected = True
        AddHandler AirSocket.Instance.CallBack, handler
        Try
            Dim f As SoldeLia.frmLogin = SignInThroughTheWindow()
            Assert.IsTrue(NearbyTests.WaitFor(Function() connected), "the push channel did not open")
            Return f
        Finally
            RemoveHandler AirSocket.Instance.CallBack, handler
        End Try
    End Function

    Private Shared Sub EndSignIn(f As SoldeLia.frmLogin, server As AccountServer.AccountListener)
        SoldeLia.Master.User = Nothing
        If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Dispose()
        If f IsNot Nothing Then f.Dispose()
        If server IsNot Nothing Then StopAccountServer(server)
    End Sub

    <Test>
    Public Sub SignInElsewhereShowsTheKnockedOutNoticeAndTheSignInWindow()
        Dim server As AccountServer.AccountListener = Nothing
        Dim f As SoldeLia.frmLogin = Nothing
        Try
            f = SignInWithThePushChannel(server)
            Dim friends As New SoldeLia.frmFriends(AirSocket.Instance.User)
            friends.Show(SoldeLia.MainForm.Instance)
            ' The windows the session opens for a phone: its files and a message's notice.
            Dim dev As New AirDevice With {.DeviceID = "gone", .IPForLan = "127.0.0.1", .Port = 9, .Name = "Phone A"}
            Dim files As SoldeLia.frmAndroidFileBase = SoldeLia.frmAndroidFileBase.ShowFiles(Nothing, dev)
            SoldeLia.frmMsgBase.ShowNotify("5551234", "Dora", "hello", dev, AirSocket.Instance)
            Dim popup As Form = SoldeLia.frmMsgBase.mDictForm("gone|5551234")
            SoldeLia.frmFeedback.ShowFeedback("amy@example.com")
            Dim feedback As Form = Application.OpenForms.OfType(Of SoldeLia.frmFeedback)().First()
            Dim notice As Form = Nothing
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        notice = Application.OpenForms.OfType(Of SoldeLia.frmKnockOut)().FirstOrDefault()
                                        If notice IsNot Nothing Then notice.Close()
                                    End Sub
            closer.Start()
            server.Login("amy@example.com", "amy-secret", "another-pc")
            Assert.IsTrue(NearbyTests.WaitFor(Function() notice IsNot Nothing), "no knocked-out notice")
            closer.Stop()
            Assert.IsNull(AirSocket.Instance.User, "the session did not end")
            Assert.IsTrue(f.Visible, "the sign-in window is not back")
            Assert.IsTrue(SoldeLia.MainForm.Instance Is Nothing OrElse Not SoldeLia.MainForm.Instance.Visible, "the main window stayed")
            Assert.IsTrue(friends.IsDisposed, "the friends window of the ended session stayed")
            Assert.IsTrue(files.IsDisposed, "the phone's file window stayed")
            Assert.IsTrue(popup.IsDisposed, "the message's notice stayed")
            Assert.IsTrue(feedback.IsDisposed, "the feedback window with the account stayed")
        Finally
            EndSignIn(f, server)
        End Try
    End Sub

    <Test>
    Public Sub NoticePushedByTheServerIsListedAndCountedUnreadUntilTheMessageCenterIsShown()
        Dim server As AccountServer.AccountListener = Nothing
        Dim f As SoldeLia.frmLogin = Nothing
        Try
            f = SignInWithThePushChannel(server)
            Dim center As SoldeLia.frmMsgCenter = SoldeLia.frmMain.NoPaddingDockContentsPanel.Controls.OfType(Of SoldeLia.frmMsgCenter)().First()
            Dim item As Control = center.Controls.Find("MsgCenter", True)(0)
            Dim list As ListBox = CType(center.Controls.Find("lstNotices", True)(0), ListBox)
            Assert.AreEqual(1, server.Notice("amy@example.com", "Maintenance", "Tonight at ten"))
            Assert.IsTrue(NearbyTests.WaitFor(Function() list.Items.Count = 1), "the notice is not listed")
            StringAssert.Contains("Maintenance: Tonight at ten", list.Items(0).ToString())
            Assert.IsTrue(NearbyTests.WaitFor(Function() item.Text.EndsWith("(1)")), "the notice is not counted on the badge")
            CType(item, Object).PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() Not item.Text.EndsWith(")")), "the badge stays after the message center was shown")
        Finally
            EndSignIn(f, server)
        End Try
    End Sub

    <Test>
    Public Sub SignOutEndsTheSessionOnTheServerAndRunAppSignsInWithTheSavedToken()
        Dim server = StartAccountServer(Amy.Replace("DEVICES", ""))
        Dim f As SoldeLia.frmLogin = Nothing
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            Assert.IsTrue(AirSetting.IsAutoLogin)
            Dim token As String = AirSetting.AutoToken
            Assert.IsNotEmpty(token, "no token saved for the automatic sign-in")
            AirSocket.Instance.User = Nothing

            SoldeLia.frmLogin.IsAutoRun = True
            f = New SoldeLia.frmLogin()
            f.Show()
            Assert.IsTrue(NearbyTests.WaitFor(Function() SoldeLia.MainForm.Instance IsNot Nothing AndAlso SoldeLia.MainForm.Instance.Visible), "-runapp did not sign in: " & f.Controls.Find("lblErrInfo", True)(0).Text & " " & AirSetting.Account)
            Dim user As AirUser = AirSocket.Instance.User
            Assert.AreEqual("10001", user.ID)
            Assert.AreNotEqual(token, AirSetting.AutoToken, "the token served twice")

            Dim refuse As EventHandler(Of AirLogoutEventsArgs) = Sub(s, e) e.CanLogout = False
            AddHandler AirSocket.Instance.AskCanLogout, refuse
            Assert.IsFalse(AirSocket.Instance.CanLogout().CanLogout, "a listener's refusal is lost")
            RemoveHandler AirSocket.Instance.AskCanLogout, refuse
            Assert.IsTrue(AirSocket.Instance.CanLogout().CanLogout)

            AirSocket.Instance.Logout()
            Assert.IsNull(AirSocket.Instance.User)
            Assert.IsFalse(AirSetting.IsAutoLogin, "a signed-out account still signs in by itself")
            Assert.IsTrue(NearbyTests.WaitFor(Function() f.Visible AndAlso (SoldeLia.MainForm.Instance Is Nothing OrElse Not SoldeLia.MainForm.Instance.Visible)), "sign out did not return to the sign-in window")
            Using web As New Net.WebClient()
                Dim reply As String = web.UploadString(AirSetting.UrlUpdateDevice, "account_id=10001&utoken=" & user.JwtToken)
                StringAssert.Contains("40002", reply, "the server still knows the session")
            End Using
        Finally
            SoldeLia.frmLogin.IsAutoRun = False
            If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Dispose()
            If f IsNot Nothing Then f.Dispose()
            StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub ATokenIsRefreshedBeforeItRunsOutAndServesTheNextRequest()
        Dim server = StartAccountServer(Amy.Replace("DEVICES", DeviceRecord("p", 1)))
        server.TokenSeconds = 2
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            Dim user As AirUser = AirSocket.Instance.User
            Dim first As String = user.JwtToken
            Assert.IsTrue(NearbyTests.WaitFor(Function() user.JwtToken <> first), "the token was not refreshed")
            Assert.IsTrue(AirSocket.Instance.RefreshDevices(), "the refreshed token is refused")
            Assert.AreEqual(1, user.Devices.Count)
        Finally
            AirSocket.Instance.Logout()
            StopAccountServer(server)
        End Try
    End Sub

    Private Const AmyWithFriendBob As String = "{""accounts"": [{""id"": ""10001"", ""name"": ""amy@example.com"", ""password"": ""amy-secret"", ""nickname"": ""Amy"", ""friends"": [""10002""]}, " &
            "{""id"": ""10002"", ""name"": ""bob@example.com"", ""password"": ""b"", ""nickname"": ""Bob""}, {""id"": ""10003"", ""name"": ""cat@example.com"", ""password"": ""c"", ""nickname"": ""Cat""}]}"

    <Test>
    Public Sub FriendsAreListedAndOneCanBeAdded()
        Dim server = StartAccountServer(AmyWithFriendBob)
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            Dim user As AirUser = AirSocket.Instance.User
            Assert.IsNull(AirSocket.Instance.AddFriend("nobody@example.com", ""), "an unknown account became a friend")
            ' The friends window lists the account's friends and its last entry adds one by address.
            Using f As New SoldeLia.frmFriends(user)
                f.Show()
                Dim lvw As BrightIdeasSoftware.ObjectListView = FindList(f)
                Dim names = Function() String.Join(",", lvw.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                Assert.IsTrue(NearbyTests.WaitFor(Function() names().StartsWith("Bob,")), "the friends are not listed: " & names())
                lvw.StartCellEdit(CType(lvw.Items(lvw.Items.Count - 1), BrightIdeasSoftware.OLVListItem), 0)
                lvw.Controls.OfType(Of TextBox)().Single().Text = "cat@example.com"
                lvw.FinishCellEdit(False)
                Assert.IsTrue(NearbyTests.WaitFor(Function() names().StartsWith("Bob,Cat,")), "the added friend is not listed: " & names())
            End Using
            user.Friends.Clear()
            Assert.IsTrue(AirSocket.Instance.GetFriends(Nothing))
            CollectionAssert.AreEquivalent({"Bob", "Cat"}, user.Friends.Values.Select(Function(f) f.NickName), "the added friend is not kept")
        Finally
            AirSocket.Instance.Logout()
            StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub RefreshListsAFriendTheServerAddedSince()
        Dim server = StartAccountServer(AmyWithFriendBob)
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            Using f As New SoldeLia.frmFriends(AirSocket.Instance.User)
                f.Show()
                Dim lvw As BrightIdeasSoftware.ObjectListView = FindList(f)
                Dim names = Function() String.Join(",", lvw.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                Assert.IsTrue(NearbyTests.WaitFor(Function() names().StartsWith("Bob,")), "the friends are not listed: " & names())
                Dim file As String = AccountsFile(New Uri(AirSetting.UrlUpdateDevice).Port)
                IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("[""10002""]", "[""10002"", ""10003""]"))
                CType(f.Controls.Find("btnRefresh", True)(0), Object).PerformClick()
                Assert.IsTrue(NearbyTests.WaitFor(Function() names().StartsWith("Bob,Cat,")), "the friend the server added is not listed: " & names())
            End Using
        Finally
            AirSocket.Instance.Logout()
            StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub NoFriendViewInvitesByAddressAndAnUnknownAccountIsTold()
        Dim server = StartAccountServer("{""accounts"": [{""id"": ""10001"", ""name"": ""amy@example.com"", ""password"": ""amy-secret"", ""nickname"": ""Amy""}, " &
            "{""id"": ""10003"", ""name"": ""cat@example.com"", ""password"": ""c"", ""nickname"": ""Cat""}]}")
        Dim told As Boolean = False
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                                If box Is Nothing Then Return
                                told = True
                                box.Close()
                            End Sub
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            Using f As New SoldeLia.frmFriends(AirSocket.Instance.User)
                f.Show()
                Dim none = Function() f.Controls.Find("frmNoFriend", True).FirstOrDefault()
                Assert.IsTrue(NearbyTests.WaitFor(Function() none() IsNot Nothing AndAlso none().Visible), "no no-friend view for an account without friends")
                Dim lvw As BrightIdeasSoftware.ObjectListView = FindList(f)
                For Each mail As String In {"zoe@example.com", "cat@example.com"}
                    CType(none().Controls.Find("btnSendMail", True)(0), Object).PerformClick()
                    Assert.IsFalse(none().Visible, "the invitation's address is not asked for")
                    lvw.Controls.OfType(Of TextBox)().Single().Text = mail
                    lvw.FinishCellEdit(False)
                    tm.Start()
                    NearbyTests.WaitFor(Function() told OrElse lvw.Items.Count > 1)
                    tm.Stop()
                Next
                Assert.IsTrue(told, "the unknown account is not told")
                Assert.IsTrue(NearbyTests.WaitFor(Function() lvw.Items.Count = 2 AndAlso Not none().Visible), "the added friend does not replace the no-friend view")
            End Using
        Finally
            tm.Dispose()
            AirSocket.Instance.Logout()
            StopAccountServer(server)
        End Try
    End Sub

    Private Shared Function FindList(c As Control) As BrightIdeasSoftware.ObjectListView
        If TypeOf c Is BrightIdeasSoftware.ObjectListView Then Return CType(c, BrightIdeasSoftware.ObjectListView)
        For Each child As Control In c.Controls
            Dim found = FindList(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    <Test>
    Public Sub SessionEndedByTheAccountItselfShowsItsOwnKnockedOutText()
        Dim server As AccountServer.AccountListener = Nothing
        Dim f As SoldeLia.frmLogin = Nothing
        Try
            f = SignInWithThePushChannel(server)
            Dim text As String = Nothing
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        Dim notice As Form = Application.OpenForms.OfType(Of SoldeLia.frmKnockOut)().FirstOrDefault()
                                        If notice Is Nothing Then Return
                                        text = notice.Controls.Find("lnkMsg", True)(0).Text
                                        notice.Close()
                                    End Sub
            closer.Start()
            ' The push channel's message for a session the account ended from this PC (KnockoutByMyself).
            AirSocket.Instance.RecvRemote("{""type"": ""knockout"", ""code"": -1021001, ""msg"": ""signed out""}")
            Assert.IsTrue(NearbyTests.WaitFor(Function() text IsNot Nothing), "no knocked-out notice")
            closer.Stop()
            StringAssert.DoesNotContain("knockout_msg", text, "the notice shows its language key")
            StringAssert.DoesNotContain("another computer", text, "the notice tells of a sign-in elsewhere")
        Finally
            EndSignIn(f, server)
        End Try
    End Sub

    <Test>
    Public Sub SignOutFromTheMenuClosesTheCastWindow()
        Dim server As AccountServer.AccountListener = StartAccountServer(Amy.Replace("DEVICES", ""))
        Dim f As SoldeLia.frmLogin = Nothing
        Dim cast As SoldeLia.frmSOS = Nothing
        Try
            f = SignInThroughTheWindow()
            AirSetting.IsFirstRunAirDroidCast = False
            Dim center As SoldeLia.frmMsgCenter = SoldeLia.frmMain.NoPaddingDockContentsPanel.Controls.OfType(Of SoldeLia.frmMsgCenter)().First()
            cast = New SoldeLia.frmSOS(center)
            cast.Show()
            CType(GetType(SoldeLia.frmMsgCenter).GetProperty("tsmLogout", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(center), ToolStripMenuItem).PerformClick()
            Assert.IsNull(AirSocket.Instance.User, "the account is still signed in")
            Assert.IsTrue(cast.IsDisposed, "the cast window stays open after sign out")
        Finally
            If cast IsNot Nothing Then cast.Dispose()
            EndSignIn(f, server)
        End Try
    End Sub

End Class
