''' <summary>
''' Connecting a phone, through a real link to the stand-in phone (stubs/Phone) on free ports:
''' the connecting window links the device over the LAN (the phone sees the WebSocket open) and
''' reports a stopped phone as a failure; a device without a LAN address goes through the relay of the
''' settings; what the phone pushes reaches the socket's events; data requests reach the phone.
''' </summary>
<TestFixture>
Public Class ConnectTests

    ''' <summary>A stand-in phone with its own device id, in a fresh folder.</summary>
    Friend Shared Function StartPhone(ByRef folder As String) As Phone.PhoneServer
        folder = IO.Path.Combine(IO.Path.GetTempPath(), "phone-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "device.json"), "{""id"":""" & IO.Path.GetFileName(folder) & """}")
        Return New Phone.PhoneServer(folder, 0, 0)
    End Function

    Friend Shared Function DeviceOf(phone As Phone.PhoneServer) As AirDevice
        Return New AirDevice With {.DeviceID = phone.DeviceId, .IPForLan = "127.0.0.1", .Port = phone.LanPort, .Name = "Phone A"}
    End Function

    <Test>
    Public Sub ConnectingWindowLinksThePhoneOrReportsTheFailure()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = StartPhone(folder)
        Dim dev As AirDevice = DeviceOf(phone)
        Dim stopped As Phone.PhoneServer = StartPhone(folder)
        Dim gone As AirDevice = DeviceOf(stopped)
        stopped.Dispose()
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim good As New SoldeLia.frmConnectingDevice(Nothing, dev)
        Dim bad As New SoldeLia.frmConnectingDevice(Nothing, gone)
        Try
            Dim succeeded As Boolean = False
            Dim failed As Boolean = False
            AddHandler good.OnConnectSuccess, Sub(e) succeeded = True
            AddHandler bad.OnConnectFailed, Sub(s, e) failed = True
            good.Show()
            bad.Show()
            good.ConnectDevice(Nothing, EventArgs.Empty)
            bad.ConnectDevice(Nothing, EventArgs.Empty)
            Assert.IsTrue(NearbyTests.WaitFor(Function() succeeded AndAlso failed, 30), "no answer from the connecting window")
            Assert.AreEqual(1, phone.LinkCount, "the phone's WebSocket is not open")
            Assert.IsTrue(dev.IsDeviceOnline())
            Assert.IsInstanceOf(Of AirMobileData)(dev.DeviceData)
            Assert.AreEqual(AirDeviceStatus.OFFLINE, gone.DeviceStatus)
            Assert.IsFalse(Application.OpenForms.OfType(Of SoldeLia.frmConnectFailedGuide)().Any(), "the guide opened without its link")
        Finally
            good.Close()
            bad.Dispose()
            SoldeLia.Master.Socket = Nothing
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub DeviceWithoutLanAddressLinksThroughTheRelay()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = StartPhone(folder)
        Dim cfg As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "xy2Cfg.xml")
        Dim shipped As String = IO.File.ReadAllText(cfg)
        IO.File.WriteAllText(cfg, shipped.Replace("</root>", "<bb_ip>127.0.0.1</bb_ip><bb_port>" & phone.RelayPort & "</bb_port></root>"))
        AirSetting.LoadDomainName(True)
        Dim dev As New AirDevice With {.DeviceID = phone.DeviceId, .Name = "Phone B"}
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            Assert.AreEqual(AirDeviceStatus.WAN, dev.DeviceStatus)
            Assert.AreEqual(1, phone.LinkCount)
            StringAssert.Contains(phone.DeviceId, AirSocket.Instance.GetDataFromPhone(dev, AirSocket.URL_PING))
            Dim other As New AirDevice With {.DeviceID = "no-such-phone"}
            Assert.IsFalse(AirSocket.Instance.LinkDeviceEx(other, AirLinkDeviceType.Manual), "the relay linked a phone that is not there")
        Finally
            IO.File.WriteAllText(cfg, shipped)
            AirSetting.LoadDomainName(True)
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub PhoneOnlyOnUsbLinksThroughTheAdbForward()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = StartPhone(folder)
        Dim path As String = UseAdbStandIn(phone)
        Dim dev As New AirDevice With {.DeviceID = phone.DeviceId, .Name = "Phone C"}
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            Assert.AreEqual(AirDeviceStatus.LAN, dev.DeviceStatus)
            Assert.AreNotEqual(phone.LanPort, dev.Port, "the link did not go through the forwarded port")
            Assert.IsTrue(NearbyTests.WaitFor(Function() phone.LinkCount = 1, 5))
        Finally
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            EndAdbStandIn(path)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub UnbindingAfterThePasswordTakesTheDeviceOffTheAccount()
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", LoginTests.DeviceRecord("phone-x", 1) & "," & LoginTests.DeviceRecord("phone-y", 2)))
        Dim port As Integer = New Uri(AirHelper.HostUrlLB).Port
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            SoldeLia.Master.Socket = AirSocket.Instance
            SoldeLia.Master.User = AirSocket.Instance.User
            Assert.IsTrue(AirSocket.Instance.RefreshDevices())
            Using f As New SoldeLia.frmCheckUser(SoldeLia.Master.User, SoldeLia.Master.User.Devices("phone-x"))
                f.Show()
                Dim ok As Button = CType(f.Controls.Find("btnOK", True)(0), Button)
                Dim refusal As Control = f.Controls.Find("lblErrInfo", True)(0)
                ok.PerformClick()
                Assert.IsNotEmpty(refusal.Text, "an empty password is refused without a word")
                f.Controls.Find("txtpwd", True)(0).Text = "wrong"
                ok.PerformClick()
                Assert.IsTrue(NearbyTests.WaitFor(Function() ok.Enabled), "no answer to a wrong password")
                Assert.IsNotEmpty(refusal.Text, "a wrong password is refused without a word")
                Assert.IsTrue(SoldeLia.Master.User.Devices.ContainsKey("phone-x"), "a wrong password unbound the device")
                f.Controls.Find("txtpwd", True)(0).Text = "amy-secret"
                ok.PerformClick()
                Assert.IsTrue(NearbyTests.WaitFor(Function() f.DialogResult = DialogResult.OK), "the right password did not unbind")
            End Using
            Assert.IsFalse(SoldeLia.Master.User.Devices.ContainsKey("phone-x"))
            Assert.IsTrue(SoldeLia.Master.User.Devices.ContainsKey("phone-y"))
            StringAssert.DoesNotContain("phone-x", IO.File.ReadAllText(LoginTests.AccountsFile(port)))
        Finally
            SoldeLia.Master.User = Nothing
            SoldeLia.Master.Socket = Nothing
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub BindingPastTheDeviceLimitOpensTheUnbindWindow()
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", String.Join(",", {"phone-x", "phone-y", "phone-z"}.Select(Function(id, i) LoginTests.DeviceRecord(id, i + 1)))))
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            SoldeLia.Master.Socket = AirSocket.Instance
            SoldeLia.Master.User = AirSocket.Instance.User
            Dim newcomer As New AirDevice With {.DeviceID = "phone-new", .Name = "New Phone"}
            Dim overLimit As Boolean
            Assert.IsFalse(AirSocket.Instance.BindDevice(newcomer, overLimit), "a fourth device was bound")
            Assert.IsTrue(overLimit)
            Using f As New SoldeLia.frmMaxDeviceUnbind(Nothing)
                f.Show()
                Dim grid As DataGridView = Nothing
                Assert.IsTrue(NearbyTests.WaitFor(Function()
                                                      grid = f.Controls.Find("dgvDevices", True).OfType(Of DataGridView)().FirstOrDefault()
                                                      Return grid IsNot Nothing AndAlso grid.Rows.Count = 3
                                                  End Function), "the account's devices are not listed")
                grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CType(r.Tag, AirDevice).DeviceID = "phone-x").Selected = True
                CType(f.Controls.Find("btnUnbind", True)(0), Button).PerformClick()
                Assert.IsTrue(NearbyTests.WaitFor(Function() f.DialogResult = DialogResult.OK), "the unbind did not end")
            End Using
            Assert.IsTrue(AirSocket.Instance.BindDevice(newcomer, overLimit))
            Assert.IsTrue(SoldeLia.Master.User.Devices.ContainsKey("phone-new"))
            Assert.IsFalse(SoldeLia.Master.User.Devices.ContainsKey("phone-x"))
        Finally
            SoldeLia.Master.User = Nothing
            SoldeLia.Master.Socket = Nothing
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    <Test>
    Public Sub WhatThePhonePushesReachesTheSocketsEvents()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = StartPhone(folder)
        Dim dev As AirDevice = DeviceOf(phone)
        Dim socket As AirSocket = AirSocket.Instance
        Dim notified As AirNotify = Nothing
        Dim removed As Object = Nothing
        Dim command As AirEventArgs = Nothing
        Dim onNotify As Action(Of AirNotify) = Sub(n) notified = n
        Dim onRemove As EventHandler(Of AirEventArgs) = Sub(s, e) removed = e.Msg
        Dim onCommand As EventHandler(Of AirEventArgs) = Sub(s, e) command = e
        AddHandler socket.onNotify, onNotify
        AddHandler socket.onRemoveNotify, onRemove
        AddHandler socket.CallBack, onCommand
        Try
            Assert.IsTrue(socket.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            Assert.AreEqual(AirDeviceStatus.LAN, dev.DeviceStatus)
            phone.RunCommand("push {""type"":""notify"",""id"":""7"",""name"":""Chat"",""sku"":""com.chat""}")
            phone.RunCommand("push {""type"":""remove_notify"",""id"":""7""}")
            phone.RunCommand("push {""type"":""MirrorStopped""}")
            Assert.IsTrue(NearbyTests.WaitFor(Function() command IsNot Nothing, 5), "the command did not arrive")
            Assert.AreEqual("Chat", notified.Name)
            Assert.AreEqual("7", removed)
            Assert.AreEqual(AirMsgType.MirrorStopped, command.Type)
            Assert.AreSame(dev, command.Device)
        Finally
            RemoveHandler socket.onNotify, onNotify
            RemoveHandler socket.onRemoveNotify, onRemove
            RemoveHandler socket.CallBack, onCommand
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub UsbConnectionWindowShowsTheFailureGuideAndItsRetryLinksThePhoneOnAdb()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = StartPhone(folder)
        Dim path As String = UseAdbStandIn(phone)
        Environment.SetEnvironmentVariable("ADB_PHONE", "127.0.0.1:1")
        Dim dev As New AirDevice With {.DeviceID = phone.DeviceId, .Name = "Phone U"}
        Dim frm As New SoldeLia.frmUSBConnection(dev, New SoldeLia.frmUSBDeviceControl(dev), False)
        Try
            frm.Show()
            frm.ConnectDevice()
            Dim guide As SoldeLia.frmUSBConnectFailGuide = Nothing
            Assert.IsTrue(NearbyTests.WaitFor(Function()
                                                  guide = frm.Controls.Find("pnlMain", True)(0).Controls.OfType(Of SoldeLia.frmUSBConnectFailGuide)().FirstOrDefault()
                                                  Return guide IsNot Nothing
                                              End Function, 20), "no failure guide while adb does not list the phone")
            Assert.IsFalse(frm.HasSuccess)
            Environment.SetEnvironmentVariable("ADB_PHONE", "127.0.0.1:" & phone.LanPort)
            CType(guide.Controls.Find("btnRetryConnect", True)(0), Button).PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() frm.IsDisposed, 20), "the guide's retry did not connect the phone on adb")
            Assert.IsTrue(frm.HasSuccess)
            Assert.AreEqual(1, phone.LinkCount, "the phone's WebSocket is not open")
        Finally
            frm.Dispose()
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            EndAdbStandIn(path)
            phone.Dispose()
        End Try
    End Sub

    ''' <summary>Puts the adb stand-in first on the PATH, reaching this phone; the PATH before.</summary>
    Private Shared Function UseAdbStandIn(phone As Phone.PhoneServer) As String
        Dim adbDir As String = IO.Path.GetFullPath(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "..", "stubs", "adb"))
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", adbDir & IO.Path.PathSeparator & path)
        Environment.SetEnvironmentVariable("ADB_PHONE", "127.0.0.1:" & phone.LanPort)
        Return path
    End Function

    ''' <summary>Ends the stand-in's forwards and restores the PATH.</summary>
    Private Shared Sub EndAdbStandIn(path As String)
        Process.Start("adb", "forward --remove-all").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", path)
        Environment.SetEnvironmentVariable("ADB_PHONE", Nothing)
    End Sub

    <Test>
    Public Sub UsbDeviceWindowClosesFromItsFailureView()
        Using f As New SoldeLia.frmUSBDevice(Nothing)
            f.Show()
            f.SwitchView(SoldeLia.USBConnectState.Offline)
            Assert.AreEqual(1, f.Controls.Find("pnlTop", True).Length, "the failure view took the top panel away")
            Dim close As Control() = f.Controls.Find("btnclose", True)
            Assert.AreEqual(1, close.Length, "the failure view took the close button away")
            CType(close(0), Button).PerformClick()
            Assert.IsTrue(f.IsDisposed)
        End Using
    End Sub

    <Test>
    Public Sub SignOutClosesThePhoneLink()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = StartPhone(folder)
        Dim dev As AirDevice = DeviceOf(phone)
        Dim server As AccountServer.AccountListener = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim login As SoldeLia.frmLogin = Nothing
        Try
            login = LoginTests.SignInThroughTheWindow()
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            Assert.AreEqual(1, phone.LinkCount)
            Dim center As SoldeLia.frmMsgCenter = SoldeLia.frmMain.NoPaddingDockContentsPanel.Controls.OfType(Of SoldeLia.frmMsgCenter)().First()
            CType(GetType(SoldeLia.frmMsgCenter).GetProperty("tsmLogout", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(center), ToolStripMenuItem).PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() phone.LinkCount = 0, 10), "the phone's link stays open after sign out")
        Finally
            MainWindowTests.Done(Nothing)
            If login IsNot Nothing Then login.Dispose()
            LoginTests.StopAccountServer(server)
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

End Class
