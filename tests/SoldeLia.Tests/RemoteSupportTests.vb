''' <summary>
''' Remote support: a row of the access-code history shows its code in two halves, and a
''' remark edited in the row is kept in the history file and shows as typed, also when loaded.
''' </summary>
<TestFixture>
Public Class RemoteSupportTests

    <Test>
    Public Sub HistoryRowShowsTheCodeAndKeepsAnEditedRemark()
        Dim old As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "vb-history-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir)
        Dim host As New Form()
        Try
            Dim history As New AirRemoteSupportHistory("123456", "Office", "")
            AirSetting.AddPCCastShareCode(history)
            Dim row As New SoldeLia.ucRemoteSupportHistory(history)
            host.Controls.Add(row)
            host.Show()
            Application.DoEvents()
            Assert.AreEqual("123 456", row.Controls.Find("lblCode", True)(0).Text)

            CType(row.Controls.Find("btnEdit", True)(0), Button).PerformClick()
            Dim edit As Control = row.Controls.Find("txtRemarkEx", True)(0)
            Assert.IsTrue(edit.Visible, "Edit opens no box")
            Assert.AreEqual("Office", edit.Text)
            edit.Text = "Work"
            CType(row.Controls.Find("btnSave", True)(0), Button).PerformClick()
            Assert.IsFalse(edit.Visible, "Save leaves the box open")
            Assert.AreEqual("Work", AirSetting.GetPCCastShareCodeName("123456"), "the remark is not kept")
            CType(row.Controls.Find("btnEdit", True)(0), Button).PerformClick()
            edit.Text = "Tom & Amy"
            CType(row.Controls.Find("btnSave", True)(0), Button).PerformClick()
            Assert.AreEqual("Tom & Amy", row.Controls.Find("txtRemark", True)(0).Text, "an ampersand after Save")
            Dim loaded As New SoldeLia.ucRemoteSupportHistory(AirSetting.GetPCCastShareCode().First(Function(h) h.Code = "123456"))
            Assert.AreEqual("Tom & Amy", loaded.Controls.Find("txtRemark", True)(0).Text, "an ampersand loaded from the history")
        Finally
            host.Close()
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", old)
            If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' Casting: the cast window of a signed-in account shows the share code that the server issued
    ''' for this computer, and is found under it, here and on the server (a wrong code finds nothing); on
    ''' the first run the cast guide opens once.
    ''' </summary>
    <Test>
    Public Sub CastWindowShowsTheShareCodeTheServerIssued()
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim frm As SoldeLia.frmSOS = Nothing
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            AirSetting.IsFirstRunAirDroidCast = True
            frm = New SoldeLia.frmSOS(Nothing, True)
            frm.Show()
            Dim guide As Form = Application.OpenForms.OfType(Of SoldeLia.frmCastGuide)().FirstOrDefault()
            Assert.IsTrue(guide IsNot Nothing AndAlso guide.Visible, "the first run shows no guide")
            Assert.IsFalse(AirSetting.IsFirstRunAirDroidCast, "the guide would show again")
            guide.Close()
            Dim lbl As Control = frm.Controls.Find("lblAirDroidCast", True)(0)
            Assert.IsTrue(NearbyTests.WaitFor(Function() lbl.Text <> ""), "no code shown")
            Dim code As String = AirDevice.LocalDevice.share_code
            StringAssert.IsMatch("^[0-9]{6}$", code)
            Assert.AreEqual(code.Substring(0, 3) & " " & code.Substring(3), lbl.Text)
            Assert.IsTrue(SoldeLia.frmSOS.HasForm(code), "the window is not found under its code")
            Dim found As ExecuteResult = AirSocket.Instance.GetDeviceBySharecode(code)
            Assert.IsTrue(found.Result, "the server finds no device under the code")
            Assert.AreEqual(AirSocket.Instance.DeviceID, CType(found.Value, AirDevice).DeviceID)
            Assert.IsFalse(AirSocket.Instance.GetDeviceBySharecode(If(code = "100000", "100001", "100000")).Result, "a wrong code finds a device")
        Finally
            If frm IsNot Nothing Then frm.Close()
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    ''' <summary>
    ''' Sharing this PC's screen: the history button lists the codes kept in the history, a picked
    ''' code fills the code box, and Clear empties the list.
    ''' </summary>
    <Test>
    Public Sub HistoryWindowListsTheKeptCodesAndHandsOnThePickedOne()
        Dim old As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "vb-history-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir)
        Dim frm As New SoldeLia.frmPCSource(Nothing)
        Try
            AirSetting.AddPCCastShareCode(New AirRemoteSupportHistory("123456", "Office", ""))
            AirSetting.AddPCCastShareCode(New AirRemoteSupportHistory("654321", "Home", ""))
            frm.Show()
            CType(frm.Controls.Find("btnHistory", True)(0), Button).PerformClick()
            Dim history As Form = Application.OpenForms.OfType(Of SoldeLia.frmHistory)().First()
            Dim rows = history.Controls.Find("pnlMain", True)(0).Controls.OfType(Of SoldeLia.ucRemoteSupportHistory)().ToList()
            CollectionAssert.AreEquivalent({"123456", "654321"}, rows.Select(Function(r) r.History.Code).ToList())
            Assert.IsFalse(history.Controls.Find("lblNoData", True)(0).Visible)

            Dim code As Control = rows.First(Function(r) r.History.Code = "654321").Controls.Find("lblCode", True)(0)
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(code, {EventArgs.Empty})
            Assert.AreEqual("654321", frm.Controls.Find("txtCode", True)(0).Text)

            ' Opened again, it shows the history as it is now.
            AirSetting.AddPCCastShareCode(New AirRemoteSupportHistory("777888", "Lab", ""))
            CType(frm.Controls.Find("btnHistory", True)(0), Button).PerformClick()
            Assert.IsTrue(history.Controls.Find("pnlMain", True)(0).Controls.OfType(Of SoldeLia.ucRemoteSupportHistory)().Any(Function(r) r.History.Code = "777888"), "the history shows the list it loaded first")
            Dim clear As LinkLabel = CType(history.Controls.Find("lnkClear", True)(0), LinkLabel)
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(clear, {New LinkLabelLinkClickedEventArgs(clear.Links(0))})
            Assert.AreEqual(0, history.Controls.Find("pnlMain", True)(0).Controls.OfType(Of SoldeLia.ucRemoteSupportHistory)().Count())
            Assert.IsTrue(history.Controls.Find("lblNoData", True)(0).Visible)
        Finally
            frm.Close()
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", old)
            If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' The cast program's sender mode: signing in opens the frame that hosts the share window; signing out closes it.
    ''' </summary>
    <Test>
    Public Sub SignInInTheSenderModeOpensTheShareWindowInItsFrame()
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim old As quameVik.CoreFoundation.RunType = quameVik.CoreFoundation.Folder.AppType
        Dim f As New SoldeLia.frmLogin()
        Try
            quameVik.CoreFoundation.Folder.AppType = quameVik.CoreFoundation.RunType.CastSender
            f.Show()
            f.Controls.Find("txtUserName", True)(0).Text = "amy@example.com"
            f.Controls.Find("txtPassword", True)(0).Text = "amy-secret"
            CType(f.Controls.Find("btnLogin", True)(0), Button).PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() SoldeLia.frmPCSourceFrame.GetInstance() IsNot Nothing), "no share window opens")
            Dim frame As SoldeLia.frmPCSourceFrame = SoldeLia.frmPCSourceFrame.GetInstance()
            Assert.IsTrue(frame.Visible)
            Assert.IsTrue(frame.Controls.Find("btnCreate", True)(0).Visible, "the frame hosts no share window")
            Assert.IsFalse(Application.OpenForms.OfType(Of SoldeLia.frmSOS)().Any(), "the receiver's cast window opens too")
            ' Signing out closes it, and its close ends the sharing.
            Dim center As SoldeLia.frmMsgCenter = SoldeLia.frmMain.NoPaddingDockContentsPanel.Controls.OfType(Of SoldeLia.frmMsgCenter)().First()
            CType(GetType(SoldeLia.frmMsgCenter).GetProperty("tsmLogout", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(center), ToolStripMenuItem).PerformClick()
            Assert.IsTrue(frame.IsDisposed, "the share window stays open after sign out")
            Assert.IsNull(SoldeLia.frmPCSourceFrame.GetInstance())
        Finally
            quameVik.CoreFoundation.Folder.AppType = old
            If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Dispose()
            f.Dispose()
            SoldeLia.Master.User = Nothing
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    ''' <summary>Debian's mosquitto on a free port of 127.0.0.1, once it runs (on another port when the one picked was taken).</summary>
    Private Shared Function StartBroker(ByRef port As Integer) As Process
        Do
            port = FeedbackTests.FreePort()
            Dim broker As Process = Diagnostics.Process.Start(New ProcessStartInfo("mosquitto", "-p " & port) With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim log As String = "", line As String
            Do
                line = broker.StandardError.ReadLine()
                log &= line & vbLf
            Loop Until line Is Nothing OrElse line.EndsWith(" running")
            If Not log.Contains("Address already in use") Then Return broker
            broker.Kill()
        Loop
    End Function

    ''' <summary>The broker, with the settings' MQTT address (url_mqtt) pointed at it.</summary>
    Private Shared Function UseBroker(ByRef port As Integer) As Process
        Dim broker As Process = StartBroker(port)
        Dim cfg As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "xy2Cfg.xml")
        IO.File.WriteAllText(cfg, IO.File.ReadAllText(cfg).Replace("127.0.0.1:1883", "127.0.0.1:" & port))
        AirSetting.LoadDomainName(True)
        Return broker
    End Function

    ''' <summary>
    ''' Casting by code: the stand-in phone casts with the code of the second program's cast window; its
    ''' screen appears in the window as frames, and when the phone stops the window shows its code again.
    ''' A later cast appears too, however late it comes (here after the window's register tries ran out).
    ''' </summary>
    <Test>
    Public Sub PhoneCastingWithTheCodeAppearsInTheCastWindowAndEnds()
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim port As Integer
        Dim broker As Process = UseBroker(port)
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim frm As SoldeLia.frmSOS = Nothing
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            AirSetting.IsFirstRunAirDroidCast = False
            frm = New SoldeLia.frmSOS(Nothing, True)
            frm.Show()
            Dim lbl As Control = frm.Controls.Find("lblAirDroidCast", True)(0)
            Assert.IsTrue(NearbyTests.WaitFor(Function() lbl.Text <> ""), "no code shown")
            Dim url As String = AirSetting.GetServerSetting("", "url_web_api")
            StringAssert.StartsWith("casting to", phone.StartCast(lbl.Text, url, "127.0.0.1:" & port))
            Dim pic As PictureBox = Nothing
            Dim shown As Func(Of Boolean) = Function()
                                                pic = frm.Controls.Find("picScreen", True).OfType(Of PictureBox)().FirstOrDefault()
                                                Return pic IsNot Nothing AndAlso pic.Visible AndAlso pic.Image IsNot Nothing
                                            End Function
            Assert.IsTrue(NearbyTests.WaitFor(shown, 30), "the phone's screen does not appear")
            Assert.AreEqual(New Size(Global.Phone.PhoneServer.ScreenWidth, Global.Phone.PhoneServer.ScreenHeight), pic.Image.Size)
            phone.StopCast()
            Assert.IsTrue(NearbyTests.WaitFor(Function() lbl.Visible AndAlso Not pic.Visible, 20), "the window does not return to its code")
            NearbyTests.WaitFor(Function() False, 20)
            phone.StartCast(lbl.Text, url, "127.0.0.1:" & port)
            Assert.IsTrue(NearbyTests.WaitFor(shown, 30), "a later cast does not appear")
        Finally
            If frm IsNot Nothing Then frm.Close()
            phone.Dispose()
            broker.Kill()
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    ''' <summary>
    ''' Sharing this PC's screen: with the code the stand-in phone shows, the share window's create button
    ''' finds the phone, the phone sees this display's screen as frames, the session is kept in the history
    ''' of codes, and the floating tool's stop button ends it.
    ''' </summary>
    <Test>
    Public Sub SharingThisPCsScreenWithThePhonesCodeShowsItThereAndKeepsTheSession()
        Dim old As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "vb-history-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir)
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim port As Integer
        Dim broker As Process = UseBroker(port)
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Dim frm As New SoldeLia.frmPCSource(Nothing)
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            Dim code As String = phone.StartView(AirSetting.GetServerSetting("", "url_web_api"), "127.0.0.1:" & port)
            frm.Show()
            ' The code is typed as a user does: each key goes the message loop's way (key down, then its
            ' character), and the window may take a key before the code box sees it.
            Dim box As TextBox = CType(frm.Controls.Find("txtCode", True)(0), quameVik.CoreModule.skTextBox).InnerTextBox
            Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
            For Each ch As Char In code
                Dim down As Message = Message.Create(box.Handle, &H100, New IntPtr(AscW(ch)), IntPtr.Zero)
                If box.PreProcessControlMessage(down) = PreProcessControlState.MessageProcessed Then Continue For
                Dim typed As Message = Message.Create(box.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
                If box.PreProcessControlMessage(typed) <> PreProcessControlState.MessageProcessed Then wndProc.Invoke(box, New Object() {typed})
            Next
            Assert.AreEqual(code, box.Text, "the typed code does not reach the code box")
            CType(frm.Controls.Find("btnCreate", True)(0), Button).PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() phone.ViewedFrame IsNot Nothing, 30), "the phone sees no frame of this PC's screen")
            Assert.AreEqual(Screen.PrimaryScreen.Bounds.Size, phone.ViewedFrame.Size)
            Assert.IsTrue(AirSetting.GetPCCastShareCode().Any(Function(h) h.Code = code), "the session is not kept in the history")
            Dim frames As Integer = phone.ViewedFrames
            Dim tool As Form = Application.OpenForms.OfType(Of SoldeLia.frmPCSourceTool)().First()
            Assert.IsTrue(tool.Visible, "no floating tool while the screen is shared")
            Dim stopScreen As Control = tool.Controls.Find("btnStopScreen", True)(0)
            GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(stopScreen, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
            Assert.IsFalse(tool.Visible, "the tool stays after stop")
            Threading.Thread.Sleep(1500)
            frames = phone.ViewedFrames
            Threading.Thread.Sleep(1500)
            Assert.AreEqual(frames, phone.ViewedFrames, "the screen is still sent after stop")
        Finally
            frm.Close()
            phone.StopView()
            phone.Dispose()
            broker.Kill()
            LoginTests.StopAccountServer(server)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", old)
        End Try
    End Sub

    ''' <summary>
    ''' Casting's signalling through a real broker (Debian's mosquitto on a free port): a viewer registers
    ''' with the sharing end under its id, the sharing end takes it as its client and answers, and the
    ''' viewer, registered, asks it to start; the engine's stand-in then carries this display's screen
    ''' to the viewer as frames of its size.
    ''' </summary>
    <Test>
    Public Sub ViewerRegistersThroughTheBrokerAndSeesTheSharedScreen()
        Dim port As Integer
        Dim broker As Process = StartBroker(port)
        Dim source = MyRTC.GetClient(MqttDeviceType.Cast_Win, MqttFeatureType.VirtualDisplay, RTCMode.ScreenShare, "0a1b2c3d4e5f60718293a4b5c6d7e8f9", "")
        Dim viewer = MyRTC.GetClient(MqttDeviceType.Cast_Win, MqttFeatureType.VirtualDisplay, RTCMode.ScreenViewer, "0a1b2c3d4e5f60718293a4b5c6d7e8f9", "f9e8d7c6b5a4938271605f4e3d2c1b0a")
        Dim steps As New Concurrent.ConcurrentQueue(Of MqttMethodType)
        AddHandler viewer.SignalCallback, Sub(s, e) steps.Enqueue(e.MethodType)
        Dim frame As Bitmap = Nothing
        AddHandler viewer.VideoCallback, Sub(s, e) If e.Image IsNot Nothing Then frame = e.Image
        Try
            Threading.Thread.Sleep(300)
            source.MqttClientID = "source"
            viewer.MqttClientID = "viewer"
            For Each c In {source, viewer}
                c.TargetDevice = New AirDevice()
                c.MqttUrl = "127.0.0.1"
                c.MqttPort = port
            Next
            source.StartShare(True)
            viewer.StartView(True)
            Assert.IsTrue(NearbyTests.WaitFor(Function() steps.Contains(MqttMethodType.register_addClient)), "the viewer is not registered")
            Assert.AreEqual(viewer.ClientID, source.ClientID, "the sharing end does not take the viewer as its client")
            Assert.IsTrue(NearbyTests.WaitFor(Function() frame IsNot Nothing, 20), "the viewer sees no frame of the shared screen")
            Assert.AreEqual(Screen.PrimaryScreen.Bounds.Size, frame.Size)
        Finally
            source.Stop(False)
            viewer.Stop(False)
            broker.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' Sharing this PC's screen: create without a code asks for it, with a wrong one tells the server's
    ''' answer; nothing is shared.
    ''' </summary>
    <Test>
    Public Sub CreateWithAnEmptyOrWrongCodeTellsTheUser()
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim frm As New SoldeLia.frmPCSource(Nothing)
        Dim told As New List(Of String)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.OfType(Of SoldeLia.tbMessageBox)().ToList()
                                        told.Add(box.Controls.Find("lblText", True)(0).Text)
                                        box.Close()
                                    Next
                                End Sub
        Try
            AirSocket.Instance.Login("amy@example.com", "amy-secret")
            frm.Show()
            closer.Start()
            Dim create As Button = CType(frm.Controls.Find("btnCreate", True)(0), Button)
            create.PerformClick()
            CollectionAssert.AreEqual({frm.Controls.Find("lblTitle", True)(0).Text}, told, "an empty code is not asked for")
            frm.Controls.Find("txtCode", True)(0).Text = "000 000"
            create.PerformClick()
            Assert.IsTrue(NearbyTests.WaitFor(Function() told.Count = 2), "a wrong code tells nothing")
            Assert.AreEqual(AirSocket.Instance.GetDeviceBySharecode("000000").Message, told(1))
            Assert.IsFalse(frm.Controls.Find("btnStop", True)(0).Visible, "a wrong code shares")
        Finally
            closer.Stop()
            frm.Close()
            LoginTests.StopAccountServer(server)
        End Try
    End Sub

    ''' <summary>
    ''' Sharing this PC's screen takes it live too: the share window shows the address the broadcast
    ''' server's stand-in gave, where a plain HTTP client sees this display's screen; stop closes the room.
    ''' </summary>
    <Test>
    Public Sub SharingThisPCsScreenShowsTheLiveAddressWhereAViewerSeesIt()
        WithShareHosts(
            Sub(phone, port)
                Dim frm As New SoldeLia.frmPCSource(Nothing)
                Try
                    AirSocket.Instance.Login("amy@example.com", "amy-secret")
                    frm.Show()
                    frm.Controls.Find("txtCode", True)(0).Text = phone.StartView(AirSetting.GetServerSetting("", "url_web_api"), "127.0.0.1:" & port)
                    CType(frm.Controls.Find("btnCreate", True)(0), Button).PerformClick()
                    Dim address As Control = frm.Controls.Find("lblCast_PClive_Content", True)(0)
                    Assert.IsTrue(NearbyTests.WaitFor(Function() address.Visible AndAlso address.Text.StartsWith(MyLiving.LivingUrlHost & "/view/?id="), 30), "no live address shown")
                    Assert.IsTrue(NearbyTests.WaitFor(Function() LiveStatus(address.Text) = 200, 20), "the address shows no frame")
                    Assert.AreEqual(Screen.PrimaryScreen.Bounds.Size, New Bitmap(New IO.MemoryStream(New Net.WebClient().DownloadData(address.Text))).Size)
                    CType(frm.Controls.Find("btnStop", True)(0), Button).PerformClick()
                    Assert.IsTrue(NearbyTests.WaitFor(Function() LiveStatus(address.Text) = 404), "the room stays open after stop")
                Finally
                    frm.Close()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs body with what a share of this PC's screen meets: the account server's stand-in, whose live
    ''' broadcasts the settings point at, the broker on port, and a stand-in phone; all stop after it.
    ''' </summary>
    Private Shared Sub WithShareHosts(body As Action(Of Phone.PhoneServer, Integer))
        Dim server = LoginTests.StartAccountServer(LoginTests.Amy.Replace("DEVICES", ""))
        Dim port As Integer
        Dim broker As Process = UseBroker(port)
        Dim oldWss As String = MyLiving.LivingUrlWss, oldHost As String = MyLiving.LivingUrlHost
        MyLiving.LivingUrlWss = "ws://127.0.0.1:" & server.LivingPort
        MyLiving.LivingUrlHost = "http://127.0.0.1:" & server.LivingPort
        Dim folder As String = Nothing
        Dim phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
        Try
            body(phone, port)
        Finally
            phone.StopView()
            phone.Dispose()
            broker.Kill()
            LoginTests.StopAccountServer(server)
            MyLiving.LivingUrlWss = oldWss
            MyLiving.LivingUrlHost = oldHost
        End Try
    End Sub

    ''' <summary>The HTTP status of a live address: 200 while it shows a frame.</summary>
    Private Shared Function LiveStatus(url As String) As Integer
        Try
            Return If(New Net.WebClient().DownloadData(url).Length > 0, 200, 204)
        Catch ex As Net.WebException When ex.Response IsNot Nothing
            Return CType(ex.Response, Net.HttpWebResponse).StatusCode
        End Try
    End Function

    ''' <summary>
    ''' Knocked out while the share window's box is open (create with no code): the share ends all the
    ''' same, the live address closes, and the share window and its floating tool go.
    ''' </summary>
    <Test>
    Public Sub KnockOutWhileTheShareWindowsBoxIsOpenEndsTheShare()
        WithShareHosts(
            Sub(phone, port)
                Dim old As quameVik.CoreFoundation.RunType = quameVik.CoreFoundation.Folder.AppType
                Dim f As SoldeLia.frmLogin = Nothing
                ' While a box is open the same account signs in elsewhere; then the boxes are closed, the last first.
                Dim closer As New Timer With {.Interval = 300}
                AddHandler closer.Tick, Sub()
                                            Dim boxes As List(Of Form) = Application.OpenForms.OfType(Of Form)().Where(Function(b) TypeOf b Is SoldeLia.tbMessageBox OrElse TypeOf b Is SoldeLia.frmKnockOut).ToList()
                                            If boxes.Count = 0 Then Return
                                            If AirSocket.Instance.User IsNot Nothing Then AirSocket.Instance.RecvRemote("{""type"": ""knockout"", ""code"": -1021000, ""msg"": ""signed in elsewhere""}") Else boxes.Last().Close()
                                        End Sub
                Try
                    quameVik.CoreFoundation.Folder.AppType = quameVik.CoreFoundation.RunType.CastSender
                    f = LoginTests.SignInThroughTheWindow()
                    Dim frame As SoldeLia.frmPCSourceFrame = SoldeLia.frmPCSourceFrame.GetInstance()
                    Dim code As Control = frame.Controls.Find("txtCode", True)(0)
                    code.Text = phone.StartView(AirSetting.GetServerSetting("", "url_web_api"), "127.0.0.1:" & port)
                    Dim create As Button = CType(frame.Controls.Find("btnCreate", True)(0), Button)
                    create.PerformClick()
                    Dim address As Control = frame.Controls.Find("lblCast_PClive_Content", True)(0)
                    Assert.IsTrue(NearbyTests.WaitFor(Function() address.Visible AndAlso LiveStatus(address.Text) = 200, 30), "the screen does not go live")
                    code.Text = ""
                    closer.Start()
                    create.PerformClick()
                    Assert.IsNull(AirSocket.Instance.User, "not knocked out")
                    Assert.IsTrue(NearbyTests.WaitFor(Function() LiveStatus(address.Text) = 404), "the live address still answers after the knock-out")
                    Assert.IsFalse(Application.OpenForms.OfType(Of SoldeLia.frmPCSourceTool)().Any(Function(t) t.Visible), "the floating tool stays")
                    Assert.IsTrue(frame.IsDisposed, "the share window stays")
                Finally
                    closer.Stop()
                    quameVik.CoreFoundation.Folder.AppType = old
                    If SoldeLia.MainForm.Instance IsNot Nothing Then SoldeLia.MainForm.Instance.Dispose()
                    If f IsNot Nothing Then f.Dispose()
                    SoldeLia.Master.User = Nothing
                End Try
            End Sub)
    End Sub

End Class
