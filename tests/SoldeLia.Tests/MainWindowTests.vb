Imports quameVik.Android

''' <summary>
''' After sign-in the main window shows the account with its devices, and follows the
''' account's device list as it changes.
''' </summary>
<TestFixture>
Public Class MainWindowTests

    <Test>
    Public Sub MainWindowListsTheAccountsDevices()
        Dim user As New AirUser()
        Dim phone As New AirDevice With {.Address = "127.0.0.1", .Port = 8888, .Name = "Phone A"}
        user.RefreshDeviceList(New Dictionary(Of String, AirDevice) From {{phone.Address, phone}}, True)
        SoldeLia.Master.User = user
        Dim main As New SoldeLia.MainForm()
        Try
            main.ShowForm(GetType(SoldeLia.frmMain))
            main.Show()
            Application.DoEvents()
            Assert.AreSame(main, SoldeLia.MainForm.Instance)
            Dim list As DataGridView = CType(main.Controls.Find("dgvDevices", True)(0), DataGridView)
            Assert.That(Names(list), Has.Member("Phone A"))

            Dim tablet As New AirDevice With {.Address = "127.0.0.2", .Port = 8888, .Name = "Tablet B"}
            user.RefreshDeviceList(New Dictionary(Of String, AirDevice) From {{phone.Address, phone}, {tablet.Address, tablet}}, True)
            Application.DoEvents()
            Assert.That(Names(list), Has.Member("Tablet B"), "a device added to the account is listed")
        Finally
            main.Close()
            SoldeLia.Master.User = Nothing
        End Try
    End Sub

    Private Shared Function Names(list As DataGridView) As List(Of String)
        Return list.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r, SoldeLia.tbDataGridViewDeviceRow).tbTitle).ToList()
    End Function

    ' The main window's own frame: each of its jobs opened by a click on the message center.

    ''' <summary>The message center of a new main window; close with Done.</summary>
    Friend Shared Function OpenMain() As SoldeLia.frmMsgCenter
        Application.DoEvents() ' what earlier tests left for the main window goes first
        Dim main As New SoldeLia.MainForm()
        main.ShowForm(GetType(SoldeLia.frmMain))
        main.Show()
        Application.DoEvents()
        Return SoldeLia.frmMain.NoPaddingDockContentsPanel.Controls.OfType(Of SoldeLia.frmMsgCenter)().First()
    End Function

    Friend Shared Sub Done(center As SoldeLia.frmMsgCenter)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) TypeOf x IsNot SoldeLia.frmLogin).ToList()
            f.Dispose()
        Next
        SoldeLia.Master.User = Nothing
    End Sub

    Private Shared Sub Click(center As SoldeLia.frmMsgCenter, name As String)
        Dim item As Object = GetType(SoldeLia.frmMsgCenter).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(center)
        item.PerformClick()
    End Sub

    Private Shared Function Open(Of T As Form)() As T
        NearbyTests.WaitFor(Function() Application.OpenForms.OfType(Of T)().Any(Function(f) f.Visible))
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    Private Shared mAnswered As Integer

    ''' <summary>Answers the next dialog of type T by clicking its control of that name.</summary>
    Private Shared Sub Answer(Of T As Form)(control As String, Optional text As String = Nothing)
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                If dlg Is Nothing Then Return
                                tm.Dispose()
                                mAnswered += 1
                                If text IsNot Nothing Then dlg.Controls.Find("txtAlterNickname", True)(0).Text = text
                                CType(dlg.Controls.Find(control, True)(0), Object).PerformClick()
                            End Sub
        tm.Start()
    End Sub

    <Test>
    Public Sub SettingChangedInTheSettingsWindowIsShownAgain()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            CType(center.Controls.Find("btn_Setting", True)(0), Button).PerformClick()
            Dim chk As CheckBox = CType(Open(Of SoldeLia.frmSettings)().Controls.Find("chkMouseDirection", True)(0), CheckBox)
            Dim value As Boolean = Not chk.Checked
            chk.Checked = value
            ' The device name is kept only through Edit, then Save.
            Dim frm As SoldeLia.frmSettings = Open(Of SoldeLia.frmSettings)()
            GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.Controls.Find("btnSettings", True)(0), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            CType(frm.Controls.Find("btnEdit", True)(0), Button).PerformClick()
            frm.Controls.Find("txtDeviceName", True)(0).Text = "Desk " & value.ToString()
            CType(frm.Controls.Find("btnSaveDeviceName", True)(0), Button).PerformClick()
            frm.Close()
            StringAssert.Contains("iPhoneRotation=" & value.ToString(), IO.File.ReadAllText(quameVik.CoreFoundation.Folder.ConfigIniFile))
            CType(center.Controls.Find("btn_Setting", True)(0), Button).PerformClick()
            Assert.AreEqual(value, CType(Open(Of SoldeLia.frmSettings)().Controls.Find("chkMouseDirection", True)(0), CheckBox).Checked, "a new settings window does not show the saved value")
            Assert.AreEqual("Desk " & value.ToString(), Open(Of SoldeLia.frmSettings)().Controls.Find("txtDeviceName", True)(0).Text)
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub UnreadCountShowsOnTheItemOfItsKind()
        Dim user As New AirUser()
        SoldeLia.Master.User = user
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            GetType(AirUser).GetMethod("OnUnreadCountChage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(user, New Object() {3, AirUnreadMsgType.Sms, user})
            Application.DoEvents()
            StringAssert.EndsWith("(3)", center.Controls.Find("MsgCenter", True)(0).Text)
            StringAssert.DoesNotEndWith(")", center.Controls.Find("FileTransfer", True)(0).Text)
        Finally
            Done(center)
        End Try
    End Sub

    ''' <summary>An account with no device: the guide's Cancel gives the device list back, where its menu opens Friends.</summary>
    <Test>
    Public Sub TheNoDeviceGuideIsCancelledInTheMainWindow()
        SoldeLia.Master.User = New AirUser()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Dim guide As SoldeLia.ucNoBindingDevice = SoldeLia.frmMain.DeviceControl.Controls.OfType(Of SoldeLia.ucNoBindingDevice)().First()
            Assert.IsTrue(guide.Visible)
            CType(guide.Controls.Find("btnCancel", False)(0), Button).PerformClick()
            Assert.IsFalse(guide.Visible, "Cancel leaves the guide over the device list")
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub ConnectFailureGuideFollowsTheSelectedDevice()
        Dim user As New AirUser()
        Dim phone As New AirDevice With {.Address = "127.0.0.1", .Port = 8888, .Name = "Phone A"}
        user.RefreshDeviceList(New Dictionary(Of String, AirDevice) From {{phone.Address, phone}}, True)
        SoldeLia.Master.User = user
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Dim panel As SoldeLia.AirDeviceControl = SoldeLia.frmMain.DeviceControl
            Dim list As DataGridView = CType(panel.Controls.Find("dgvDevices", True)(0), DataGridView)
            Dim selectionChanged As EventHandler(Of AirEventArgs) = GetType(SoldeLia.AirDeviceControl).GetField("OnDeviceChangeEvent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(panel)
            Dim guide As Control = center.Controls.Find("btnConnectFailureGuide", True)(0)
            list.Rows(0).Selected = True
            selectionChanged(panel, New AirEventArgs(phone))
            Application.DoEvents()
            Assert.IsTrue(guide.Visible, "an unconnected phone is selected")
            list.ClearSelection()
            selectionChanged(panel, New AirEventArgs(CType(Nothing, AirDevice)))
            Application.DoEvents()
            Assert.IsFalse(guide.Visible, "no phone is selected")
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub AboutShowsTheVersion()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Click(center, "tsmAbout")
            StringAssert.Contains(quameVik.CoreFoundation.Common.GetSoftVersion(), Open(Of SoldeLia.frmAbout)().Controls.Find("lblVersion", True)(0).Text)
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub UpdateCheckAnswersNewestOrShowsTheNewVersion()
        Dim server As AccountServer.AccountListener = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim served As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "update.json")
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Click(center, "tsmUpdate")
            Assert.IsNotNull(Open(Of SoldeLia.frmToNewest)(), "no answer that this version is the newest")
            IO.File.WriteAllText(served, "{""app_ver"": ""99.0.0.0"", ""url_download"": ""http://127.0.0.1:1/setup.exe""}")
            Click(center, "tsmUpdate")
            StringAssert.Contains("99.0.0.0", Open(Of SoldeLia.frmNewVersionInfoWebPage)().Controls.Find("lblInfo", True)(0).Text, "the new-version window does not show the served version")
        Finally
            IO.File.Delete(served)
            Done(center)
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub FloatingButtonShowsAndHides()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Click(center, "tsmFloating")
            Assert.IsTrue(SoldeLia.frmFloatingButton.Instance IsNot Nothing AndAlso SoldeLia.frmFloatingButton.Instance.Visible)
            Click(center, "tsmFloating")
            Assert.IsNull(SoldeLia.frmFloatingButton.Instance)
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub DoNotDisturbTogglesAndIsKept()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Dim before As Boolean = AirSetting.IsSilentMode
        Try
            Click(center, "tsmNoDisturb")
            Assert.AreEqual(Not before, AirSetting.IsSilentMode)
            StringAssert.Contains("IsSilentMode=" & (Not before).ToString(), IO.File.ReadAllText(quameVik.CoreFoundation.Folder.ConfigIniFile))
        Finally
            AirSetting.IsSilentMode = before
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub NicknameIsChangedOnTheAccountServer()
        Dim server As AccountServer.AccountListener = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim center As SoldeLia.frmMsgCenter = Nothing
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            SoldeLia.Master.User = AirSocket.Instance.User
            SoldeLia.Master.Socket = AirSocket.Instance
            center = OpenMain()
            Answer(Of SoldeLia.frmAlterNickname)("btnSave", "Amelia")
            Click(center, "rdbUserCenter")
            Assert.AreEqual("Amelia", SoldeLia.Master.User.NickName)
            Assert.AreEqual("Amelia", center.Controls.Find("rdbUserCenter", True)(0).Text)
            StringAssert.Contains("Amelia", IO.File.ReadAllText(LoginTests.AccountsFile(New Uri(AirSetting.UrlCheckForUpdate).Port)))
        Finally
            Done(center)
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub NicknameOfSpacesIsNotSavedAndARefusalShowsTheServersReason()
        Dim server As AccountServer.AccountListener = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", "").Replace("}]}", "}, {""id"": ""10002"", ""name"": ""bob@example.com"", ""password"": ""b"", ""nickname"": ""Bob""}]}"))
        Dim center As SoldeLia.frmMsgCenter = Nothing
        Dim spacesSave As Boolean = True
        Dim reason As String = Nothing
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim dlg As Form = Application.OpenForms.OfType(Of SoldeLia.frmAlterNickname)().FirstOrDefault(Function(f) f.Visible)
                                If dlg Is Nothing Then Return
                                tm.Dispose()
                                dlg.Controls.Find("txtAlterNickname", True)(0).Text = "   "
                                spacesSave = dlg.Controls.Find("btnSave", True)(0).Enabled
                                dlg.Controls.Find("txtAlterNickname", True)(0).Text = "Bob"
                                CType(dlg.Controls.Find("btnSave", True)(0), Object).PerformClick()
                                reason = dlg.Controls.Find("lblAlterFailure", True)(0).Text
                                dlg.Close()
                            End Sub
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            SoldeLia.Master.User = AirSocket.Instance.User
            SoldeLia.Master.Socket = AirSocket.Instance
            center = OpenMain()
            tm.Start()
            Click(center, "rdbUserCenter")
            Assert.IsFalse(spacesSave, "a nickname of spaces can be saved")
            Assert.AreEqual("The nickname is taken by another account.", reason)
            Assert.AreEqual("Amy", SoldeLia.Master.User.NickName)
        Finally
            Done(center)
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub CheckedMenuItemIsDrawnWithItsTick()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Dim menu As ToolStrip = GetType(SoldeLia.frmMsgCenter).GetProperty("menuMain", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(center)
            Dim item As ToolStripMenuItem = CType(menu.Items("tsmNoDisturb"), ToolStripMenuItem)
            item.Checked = True
            Using bmp As New Bitmap(20, 20), g As Graphics = Graphics.FromImage(bmp)
                menu.Renderer.DrawItemCheck(New ToolStripItemImageRenderEventArgs(g, item, New Rectangle(2, 2, 16, 16)))
                Assert.IsTrue(Enumerable.Range(0, 400).Any(Function(i) bmp.GetPixel(i Mod 20, i \ 20).A > 0), "no tick is drawn")
            End Using
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub ConnectFailureGuidesRetryConnectsThePhoneAgain()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
        Dim user As New AirUser()
        user.RefreshDeviceList(New Dictionary(Of String, AirDevice) From {{dev.Address, dev}}, True)
        SoldeLia.Master.User = user
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Dim panel As SoldeLia.AirDeviceControl = SoldeLia.frmMain.DeviceControl
            Dim selectionChanged As EventHandler(Of AirEventArgs) = GetType(SoldeLia.AirDeviceControl).GetField("OnDeviceChangeEvent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(panel)
            CType(panel.Controls.Find("dgvDevices", True)(0), DataGridView).Rows(0).Selected = True
            selectionChanged(panel, New AirEventArgs(dev))
            Application.DoEvents()
            CType(center.Controls.Find("btnConnectFailureGuide", True)(0), Object).PerformClick()
            CType(Open(Of SoldeLia.frmConnectFailedGuide)().Controls.Find("btnRetry", True)(0), Object).PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() phone.LinkCount = 1, 30), "Retry did not connect the phone")
        Finally
            Done(center)
            SoldeLia.Master.Socket = Nothing
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub SignOutReturnsToTheSignInWindow()
        Dim login As New SoldeLia.frmLogin()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            SoldeLia.Master.Socket = AirSocket.Instance
            Click(center, "tsmLogout")
            Assert.IsTrue(SoldeLia.MainForm.Instance.IsDisposed, "the main window stays")
            Assert.IsTrue(login.Visible, "the sign-in window is not shown")
        Finally
            Done(center)
            login.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub CloseAsksFirst()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Dim main As Form = CType(center.TopLevelControl, Form)
        Dim asked As Integer = mAnswered
        Try
            Answer(Of SoldeLia.frmExitHint)("btnClose")
            CType(center.Controls.Find("btnclose", True)(0), Button).PerformClick()
            Assert.AreEqual(asked + 1, mAnswered, "closing did not ask")
            Assert.IsTrue(main.Visible AndAlso Not main.IsDisposed, "the main window went though the question was cancelled")
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub MessageBoxWithItsOwnCaptionsAnswersAsItsButtons()
        Dim checked As Boolean = False
        Dim box As New SoldeLia.tbMessageBox("Delete the file?", "Files", MessageBoxButtons.YesNo, SoldeLia.tbMessageBoxIcon.None, MessageBoxDefaultButton.Button1, "", checked, {"Delete", "Keep"})
        Try
            box.Show()
            box.Controls.Find("panelCustomButtons", True)(0).Controls(0).Controls.OfType(Of Button)().Single(Function(b) b.Text = "Keep").PerformClick()
            Assert.AreEqual(DialogResult.No, box.DialogResult)
        Finally
            box.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub SecondLaunchBringsTheRunningCopyForward()
        ' A window name of its own, so that no other copy running on this machine answers.
        Dim shipped As String = SoldeLia.frmLogin.BroadcastWindowName
        SoldeLia.frmLogin.BroadcastWindowName = "wake-" & Guid.NewGuid().ToString("N")
        Using login As New SoldeLia.frmLogin()
            login.Show()
            login.Hide()
            quameVik.CoreFoundation.Common.DoSendMessage(Nothing, SoldeLia.frmLogin.BroadcastWindowName, "android.intent.action.SCREEN_ON")
            Assert.IsTrue(NearbyTests.WaitFor(Function() login.Visible), "the running copy did not come forward")
        End Using
        SoldeLia.frmLogin.BroadcastWindowName = shipped
    End Sub

    <Test>
    Public Sub ReceiverBoxOfTheSettingsWindowStopsAndStartsTheCastWindowsReceiver()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Dim cast As New SoldeLia.frmSOS(Nothing)
        Try
            AirSetting.IsFirstRunAirDroidCast = False
            AirSetting.IsAirPlayAutoRun = True
            cast.Show()
            CType(center.Controls.Find("btn_Setting", True)(0), Button).PerformClick()
            Dim box As CheckBox = CType(Open(Of SoldeLia.frmSettings)().Controls.Find("cbAirPlayStatus", True)(0), CheckBox)
            Assert.IsTrue(box.Checked, "the box does not show the running receiver")
            box.Checked = False
            Assert.IsFalse(SoldeLia.AirPlay.AirPlay.IsRunning, "the receiver runs on")
            box.Checked = True
            Assert.IsTrue(SoldeLia.AirPlay.AirPlay.IsRunning, "the receiver does not start again")
        Finally
            cast.Close()
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub ToolItemsStayLeftOfTheTitleBarButtons()
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Dim main As Form = CType(center.TopLevelControl, Form)
        Try
            For Each width As Integer In {main.Width, main.Width - 100}
                main.Width = width
                Application.DoEvents()
                Assert.LessOrEqual(center.Controls.Find("Notification", True)(0).Right, center.Controls.Find("btnSetting", True)(0).Left, "the last tool item covers the menu button at width " & width)
            Next
        Finally
            Done(center)
        End Try
    End Sub

    <Test>
    Public Sub ProfilePhotoWindowHandsOnTheDownloadedPhoto()
        Dim png As String = IO.Path.GetTempFileName()
        Using bmp As New Bitmap(3, 2)
            bmp.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim user As New AirUser() With {.AvatarInfo = New AirAvatar With {.URL = New Uri(png).AbsoluteUri, .LocalImgPath = png & ".png"}}
        Dim before As AirUser = AirSocket.Instance.User
        AirSocket.Instance.User = user
        SoldeLia.Master.User = user
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim center As SoldeLia.frmMsgCenter = OpenMain()
        Try
            Using f As New SoldeLia.frmAvatorEdit(center, "")
                Dim handle As IntPtr = f.Handle
                user.UserAvatorDownloader.Download()
                Assert.IsNotNull(f.Avatar, "the photo is lost")
                Assert.AreEqual(New Size(3, 2), f.Avatar.Size)
            End Using
        Finally
            Done(center)
            AirSocket.Instance.User = before
            IO.File.Delete(png) : IO.File.Delete(png & ".png")
        End Try
    End Sub

    <Test>
    Public Sub MoreButtonTakesATooltip()
        Using b As New SoldeLia.tbButtonSeparateMore()
            Assert.DoesNotThrow(Sub() b.tbToolTip = "More")
        End Using
    End Sub

    <Test>
    Public Sub MoreButtonSizesToItsIconBeforeAnyPress()
        Using b As New SoldeLia.tbButtonSeparateMore()
            Assert.DoesNotThrow(Sub() b.AutoSize = True)
            b.tbIconImage = New Bitmap(30, 20)
            b.tbAutoSize = True
            Assert.AreEqual(New Size(30, 22), b.Size)
        End Using
    End Sub

End Class
