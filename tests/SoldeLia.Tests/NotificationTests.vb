''' <summary>
''' Notifications and calls: the floating notification belongs to one phone link and closes
''' when the phone drops the link (the phone is the test's own listener on 127.0.0.1); what the
''' stand-in phone posts floats, opens and goes when removed; a call rings, then shows as missed.
''' </summary>
<TestFixture>
Public Class NotificationTests

    <Test>
    Public Sub FloatingNotificationClosesWhenThePhoneDropsTheLink()
        Dim phone As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        phone.Start()
        Dim port As Integer = CType(phone.LocalEndpoint, Net.IPEndPoint).Port
        Dim link As New quameVik.Android.AirSocket(port.ToString(), "127.0.0.1")
        Dim f As New SoldeLia.frmFloatingNotify(link)
        Try
            Assert.IsTrue(link.Connect())
            Dim accepted As Net.Sockets.TcpClient = phone.AcceptTcpClient()
            f.Show()
            Application.DoEvents()
            Assert.IsTrue(f.Visible)

            accepted.Close()
            Assert.IsTrue(NearbyTests.WaitFor(Function() f.IsDisposed OrElse Not f.Visible), "the notification stays after the link dropped")
        Finally
            If Not f.IsDisposed Then f.Close()
            link.Close()
            phone.Stop()
        End Try
    End Sub

    <Test>
    Public Sub IncomingCallShowsItsCallerThenTheMissedCall()
        Dim dev As New AirDevice("call-1") With {.DeviceName = "Phone A"}
        Dim state As New quameVik.CoreFoundation.JsonObject()
        state.set("number", "+1 555 0100")
        state.set("state", "ringing")
        Dim contacts As New quameVik.CoreFoundation.JsonArray()
        contacts.Add(quameVik.CoreFoundation.JsonObject.Parse("{""name"":""Amy"",""number"":""+1 555 0100""}"))
        state.set("contacts", contacts)
        SoldeLia.frmMsgBase.ShowForm(Nothing, New AirEventArgs With {.Device = dev, .Msg = AirCallState.Convert(state)})
        Dim ringing As SoldeLia.frmCallInfo = Application.OpenForms.OfType(Of SoldeLia.frmCallInfo)().Single()
        Assert.AreEqual("Amy", ringing.Controls.Find("lblTitle", True)(0).Text)

        state.set("state", "misscall")
        state.set("missedCount", 2)
        SoldeLia.frmMsgBase.ShowForm(Nothing, New AirEventArgs With {.Device = dev, .Msg = AirCallState.Convert(state)})
        Application.DoEvents()
        Assert.IsTrue(ringing.IsDisposed, "the ringing window goes when the call is missed")
        Dim missed As SoldeLia.frmMissCall = Application.OpenForms.OfType(Of SoldeLia.frmMissCall)().Single()
        Assert.AreEqual("Amy", missed.Controls.Find("lblTitle", True)(0).Text)
        Assert.AreEqual("2 missed call(s)", missed.Controls.Find("lblMissCount", True)(0).Text)
        missed.Close()
    End Sub

    <Test>
    Public Sub MissedCallsSummaryIsOneKeptCurrentAndClearedWithThePopUp()
        Dim dev As New AirDevice("call-2") With {.DeviceName = "Phone B"}
        Dim missed As Func(Of Integer, AirEventArgs) = Function(n) New AirEventArgs With {.Device = dev, .Msg = AirCallState.Convert(
            quameVik.CoreFoundation.JsonObject.Parse("{""number"":""+1 555 0199"",""name"":""Ben"",""state"":""misscall"",""missedCount"":" & n & "}"))}
        SoldeLia.frmMsgBase.ShowForm(Nothing, missed(1))
        Dim link As LinkLabel = CType(Application.OpenForms.OfType(Of SoldeLia.frmMissCall)().Single().Controls.Find("lblMissCount", True)(0), LinkLabel)
        Dim click As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic)
        click.Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
        click.Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
        SoldeLia.frmMsgBase.ShowForm(Nothing, missed(2))
        Dim summary As SoldeLia.frmMoreMissCall = Application.OpenForms.OfType(Of SoldeLia.frmMoreMissCall)().Single()
        Assert.AreEqual("2 missed call(s)", summary.Controls.Find("lblMissCount", True)(0).Text, "the summary shows the newest count")

        CType(summary.Controls.Find("btnClearAll", True)(0), Button).PerformClick()
        Application.DoEvents()
        Assert.IsTrue(summary.IsDisposed, "the summary stays")
        Assert.IsFalse(Application.OpenForms.OfType(Of SoldeLia.frmMissCall)().Any(), "the missed call stays")
    End Sub

    <Test>
    Public Sub NotificationPushedFromThePhoneFloatsOpensAndGoesWhenRemoved()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
        Dim f As New SoldeLia.frmFloatingNotify(AirSocket.Instance)
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            f.Show()
            phone.RunCommand("push {""type"":""notify"",""id"":""n1"",""name"":""Chat"",""sku"":""com.chat""}")
            Dim rows As Func(Of List(Of Button)) = Function() f.Controls.Find("pnlNotify", True)(0).Controls.OfType(Of Button)().ToList()
            Assert.IsTrue(NearbyTests.WaitFor(Function() rows().Count = 1), "the notification did not float")
            Assert.IsTrue(f.Visible AndAlso f.TopMost)
            rows()(0).PerformClick()
            Assert.IsTrue(f.Controls.Find("pnlNotify", True)(0).Controls.OfType(Of Label)().Any(Function(l) l.Text.StartsWith("Chat")), "opened")
            phone.RunCommand("push {""type"":""remove_notify"",""id"":""n1""}")
            Assert.IsTrue(NearbyTests.WaitFor(Function() rows().Count = 0), "the removed notification stays")
            Assert.IsTrue(f.Controls.Find("pnlNoNotify", True)(0).Visible)
        Finally
            f.Close()
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub CallFromThePhoneRingsFromTheMainWindowsStart()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            phone.RunCommand("call +15550100 ringing")
            Assert.IsTrue(NearbyTests.WaitFor(Function() Application.OpenForms.OfType(Of SoldeLia.frmCallInfo)().Any(Function(f) f.Visible)), "the call did not ring")
        Finally
            MainWindowTests.Done(center)
            SoldeLia.Master.Socket = Nothing
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub MessageThePhoneReceivedPopsUpFloatsAndCountsUnread()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
        Dim user As New AirUser()
        SoldeLia.Master.User = user
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            phone.RunCommand("sms +15550100 Running late")
            Dim notice As Func(Of Form) = Function() Application.OpenForms.OfType(Of SoldeLia.frmMsgBase)().FirstOrDefault(Function(f) f.Visible AndAlso f.Controls.Find("lblContent", False).Any())
            Assert.IsTrue(NearbyTests.WaitFor(Function() notice() IsNot Nothing), "the message did not pop up")
            Assert.AreEqual("Running late", notice().Controls.Find("lblContent", False)(0).Text)
            Assert.IsTrue(Application.OpenForms.OfType(Of SoldeLia.frmFloatingNotify)().Any(
                Function(f) f.Controls.Find("pnlNotify", True)(0).Controls.OfType(Of Button)().Any(Function(b) b.Text.Contains("Running late"))), "not listed in the corner window")
            Assert.IsTrue(user.Notifys.Any(Function(n) n.NotifyType = AirNotifyType.Sms AndAlso n.ReadCount < n.TotalItems), "not counted unread")
        Finally
            MainWindowTests.Done(center)
            SoldeLia.Master.Socket = Nothing
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub CallLogOfThePhoneIsListedFromTheMainWindow()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            phone.RunCommand("call +15550100 misscall")
            center.GotoCallHistory(dev)
            Dim grid As DataGridView = CType(Application.OpenForms.OfType(Of SoldeLia.frmCallHistory)().Single().Controls.Find("dgvCalls", True)(0), DataGridView)
            Dim row As SoldeLia.tbDataGridViewCallRecordsRow = grid.Rows.OfType(Of SoldeLia.tbDataGridViewCallRecordsRow)().Single()
            Assert.AreEqual("+15550100", row.tbTitle)
            Assert.AreEqual("Missed", row.tbRemark)
        Finally
            MainWindowTests.Done(center)
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub MainWindowOpensANotificationInTheFloatingView()
        SoldeLia.Master.Socket = AirSocket.Instance
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            center.GotoNotification(Nothing, New AirNotify With {.ID = "n9", .Name = "Mail", .Sku = "com.mail"})
            Dim f As SoldeLia.frmFloatingNotify = Application.OpenForms.OfType(Of SoldeLia.frmFloatingNotify)().Single(Function(x) x.Visible)
            Assert.IsTrue(f.Controls.Find("pnlNotify", True)(0).Controls.OfType(Of Label)().Any(Function(l) l.Text.StartsWith("Mail")), "not opened")
        Finally
            MainWindowTests.Done(center)
            SoldeLia.Master.Socket = Nothing
        End Try
    End Sub

    <Test>
    Public Sub GuideToOpenTheNotificationsShows()
        SoldeLia.frmOpenNotyGuidance.ShowOpenNotyGuidance(Nothing, New AirDevice With {.Name = "Phone A"})
        Dim guide As SoldeLia.frmOpenNotyGuidance = Application.OpenForms.OfType(Of SoldeLia.frmOpenNotyGuidance)().FirstOrDefault()
        Try
            Assert.IsTrue(guide IsNot Nothing AndAlso guide.Visible, "the guide is not shown")
        Finally
            guide?.Dispose()
        End Try
    End Sub

    <Test>
    Public Sub SignOutClosesTheFloatingNotifications()
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
        Dim server As AccountServer.AccountListener = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim login As SoldeLia.frmLogin = Nothing
        Try
            login = LoginTests.SignInThroughTheWindow()
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(dev, AirLinkDeviceType.Manual))
            phone.RunCommand("push {""type"":""notify"",""id"":""n5"",""name"":""Chat"",""sku"":""com.chat""}")
            Dim floating As Func(Of SoldeLia.frmFloatingNotify) = Function() Application.OpenForms.OfType(Of SoldeLia.frmFloatingNotify)().FirstOrDefault(
                Function(x) x.Visible AndAlso x.Controls.Find("pnlNotify", True)(0).Controls.OfType(Of Button)().Any())
            Assert.IsTrue(NearbyTests.WaitFor(Function() floating() IsNot Nothing), "the notification did not float")
            Dim f As SoldeLia.frmFloatingNotify = floating()
            Dim center As SoldeLia.frmMsgCenter = SoldeLia.frmMain.NoPaddingDockContentsPanel.Controls.OfType(Of SoldeLia.frmMsgCenter)().First()
            CType(GetType(SoldeLia.frmMsgCenter).GetProperty("tsmLogout", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(center), ToolStripMenuItem).PerformClick()
            Assert.IsTrue(login.Visible, "sign out did not return to the sign-in window")
            Assert.IsTrue(f.IsDisposed, "the floating notifications stay after sign out")
        Finally
            MainWindowTests.Done(Nothing)
            If login IsNot Nothing Then login.Dispose()
            LoginTests.StopAccountServer(server)
            AirDeviceWebSocket.GetAirDeviceWebSocket(dev).CloseWebSocket(False)
            phone.Dispose()
        End Try
    End Sub

End Class
