''' <summary>
''' Screen mirroring, through the mirror window (frmVNC) linked to the stand-in phone: frames
''' drawn, taps and keys applied, the phone's keys, quality, pause while hidden, full screen, an annotated
''' screenshot and a recording.
''' </summary>
<TestFixture>
Public Class MirrorTests

    Private mPhone As Phone.PhoneServer
    Private mDevice As AirDevice
    Private mVnc As SoldeLia.frmVNC
    Private mPicture As Control

    <SetUp>
    Public Sub OpenMirror()
        Dim folder As String = Nothing
        mPhone = ConnectTests.StartPhone(folder)
        mDevice = ConnectTests.DeviceOf(mPhone)
        Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(mDevice, AirLinkDeviceType.Manual))
        mVnc = SoldeLia.frmVNC.ShowVNC(AirSocket.Instance, mDevice, False, Nothing, Nothing)
        mPicture = Find("pbScreenImage")
        Assert.IsTrue(NearbyTests.WaitFor(Function() mVnc.AirMirrorControl.mImgRefresh IsNot Nothing), "no frame drawn")
    End Sub

    <TearDown>
    Public Sub CloseMirror()
        If Not mVnc.IsDisposed Then mVnc.CloseVNC(SoldeLia.CloseVNCType.DirectClose)
        AirDeviceWebSocket.GetAirDeviceWebSocket(mDevice).CloseWebSocket(False)
        mPhone.Dispose()
    End Sub

    Private Function Find(name As String) As Control
        Return mVnc.AirMirrorControl.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Raise(ctl As Control, method As String, args As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {args})
    End Sub

    ''' <summary>Presses, moves and releases the mouse on the picture, at points of the phone's screen.</summary>
    Private Sub Drag(ptFrom As Point, ptTo As Point)
        Dim toPicture = Function(pt As Point) New MouseEventArgs(MouseButtons.Left, 1, pt.X * mPicture.Width \ Phone.PhoneServer.ScreenWidth, pt.Y * mPicture.Height \ Phone.PhoneServer.ScreenHeight, 0)
        Raise(mPicture, "OnMouseDown", toPicture(ptFrom))
        Raise(mPicture, "OnMouseMove", toPicture(ptTo))
        Raise(mPicture, "OnMouseUp", toPicture(ptTo))
    End Sub

    Private Function Frame() As Bitmap
        Return CType(mVnc.AirMirrorControl.mImgRefresh, Bitmap)
    End Function

    <Test>
    Public Sub TapAndKeysChangeThePhoneAndTheNextFrameShowsIt()
        Dim before As Color = Frame().GetPixel(30, 100)
        Drag(New Point(100, 190), New Point(100, 190))
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.Page = "Notes"), "the tap did not open the app")
        For Each key In {Keys.H, Keys.I}
            Raise(Find("txtInputBox"), "OnKeyDown", New KeyEventArgs(key))
        Next
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.NoteText = "hi"), "the keys were not typed: " & mPhone.NoteText)
        Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().GetPixel(30, 100) <> before), "the frame does not show the open app")

        Raise(Find("btnHome"), "OnClick", EventArgs.Empty)
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.Page = "home"), "home was not pressed")
    End Sub

    <Test>
    Public Sub KeyboardWindowSendsKeysAsTypedOrTheTextOnEnter()
        Drag(New Point(100, 190), New Point(100, 190))
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.Page = "Notes"))
        Raise(Find("btnInput"), "OnClick", EventArgs.Empty)
        Dim keyboard = Application.OpenForms.OfType(Of SoldeLia.frmKeyboardInput)().Single()
        Try
            Dim box = keyboard.Controls.Find("txtInputBox", True)(0)
            CType(keyboard.Controls.Find("RadioButton1", True)(0), RadioButton).Checked = True
            For Each key In {Keys.H, Keys.I}
                Raise(box, "OnKeyDown", New KeyEventArgs(key))
            Next
            Assert.AreEqual("hi", mPhone.NoteText, "the keys were not sent as typed")
            CType(keyboard.Controls.Find("RadioButton2", True)(0), RadioButton).Checked = True
            box.Text = "on my way"
            Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.AreEqual("hion my way" & vbLf, mPhone.NoteText)
            Assert.AreEqual("", box.Text)
        Finally
            keyboard.Close()
        End Try
    End Sub

    <Test>
    Public Sub QualityAndPauseReachThePhone()
        Using f As New SoldeLia.frmAirMirrorSwitchQuality(mDevice.AirMirror.Definition, ScreenshotDefinition.LD, ScreenshotDefinition.SD, ScreenshotDefinition.HD)
            f.Show()
            CType(f.Controls.Find("rdoLD", True)(0), RadioButton).PerformClick()
            Raise(f.Controls.Find("btnOK", True)(0), "OnClick", EventArgs.Empty)
            Assert.AreEqual(DialogResult.OK, f.DialogResult)
            mDevice.AirMirror.Definition = f.Quality
        End Using
        Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().Width = Phone.PhoneServer.ScreenWidth \ 2), "the frames are not at low quality")

        Dim log As New System.Collections.Concurrent.ConcurrentQueue(Of String)
        AddHandler mPhone.Logged, Sub(line) log.Enqueue(line)
        mVnc.Hide()
        Assert.IsTrue(NearbyTests.WaitFor(Function() log.Any(Function(l) l.Contains("mirror paused"))), "the mirror did not pause")
        mVnc.Show()
        Assert.IsTrue(NearbyTests.WaitFor(Function() log.Any(Function(l) l.Contains("mirror resumed"))), "the mirror did not resume")
    End Sub

    <Test>
    Public Sub WindowFollowsThePhoneRotationWhenSet()
        SoldeLia.Config.ConfigHandler.SetiPhoneRotation(Nothing, False)
        mPhone.Rotation = 1
        Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().Width > Frame().Height))
        Assert.Greater(mVnc.ClientSize.Height, mVnc.ClientSize.Width, "the window turned though following is off")
        SoldeLia.Config.ConfigHandler.SetiPhoneRotation(Nothing, True)
        Try
            mPhone.Rotation = 2
            Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().Height > Frame().Width))
            Assert.Greater(mVnc.ClientSize.Height, mVnc.ClientSize.Width, "the window did not follow the upright picture")
            mPhone.Rotation = 3
            Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().Width > Frame().Height AndAlso mVnc.ClientSize.Width > mVnc.ClientSize.Height), "the window did not turn with the phone")
            Assert.Greater(mPicture.Width, mPicture.Height)
        Finally
            SoldeLia.Config.ConfigHandler.SetiPhoneRotation(Nothing, False)
        End Try
    End Sub

    <Test>
    Public Sub ActionMenuRotatesZoomsAndSwitchesTheDefinition()
        Dim menu = SoldeLia.frmActionMenu.GetActionMenu(mDevice)
        Dim button = Function(name As String) menu.Controls.Find(name, True)(0)
        SoldeLia.Config.ConfigHandler.SetiPhoneRotation(Nothing, False)
        mPhone.Rotation = 1
        Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().Width > Frame().Height))
        Raise(button("btnRotate"), "OnClick", EventArgs.Empty)
        Assert.Greater(mVnc.ClientSize.Width, mVnc.ClientSize.Height, "the window did not turn")
        Dim width As Integer = mPicture.Width
        Raise(button("btnZoomIn"), "OnClick", EventArgs.Empty)
        Assert.Greater(mPicture.Width, width, "the picture did not grow")
        Raise(button("btnZoomOut"), "OnClick", EventArgs.Empty)
        Assert.AreEqual(width, mPicture.Width, 2, "the picture did not shrink back")
        Raise(button("btnDefinition"), "OnClick", EventArgs.Empty)
        Dim quality = CType(menu.GetType().GetProperty("cmsQuality", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(menu), ContextMenuStrip)
        Assert.IsTrue(quality.Visible, "the definition menu did not open")
        quality.Items("tsmiLD").PerformClick()
        Assert.IsTrue(NearbyTests.WaitFor(Function() Frame().Height = Phone.PhoneServer.ScreenWidth \ 2), "the frames are not at low definition")
    End Sub

    <Test>
    Public Sub ActionMenusMenuButtonPressesThePhonesMenuKeyOnly()
        Dim log As New System.Collections.Concurrent.ConcurrentQueue(Of String)
        AddHandler mPhone.Logged, Sub(line) log.Enqueue(line)
        Dim menu = SoldeLia.frmActionMenu.GetActionMenu(mDevice)
        Raise(menu.Controls.Find("btnMenu", True)(0), "OnClick", EventArgs.Empty)
        Dim keyboards = Application.OpenForms.OfType(Of SoldeLia.frmKeyboardInput)().ToList()
        keyboards.ForEach(Sub(k) k.Close())
        Assert.IsEmpty(keyboards, "the menu button opened the keyboard window")
        Assert.IsTrue(NearbyTests.WaitFor(Function() log.Any(Function(l) l.EndsWith("key 82"))), "the menu key did not reach the phone")
    End Sub

    <Test>
    Public Sub ClosingAsksAndKeepsTheMirrorInTheBackground()
        Try
            mVnc.BeginInvoke(New Action(Sub()
                                            Dim hint = Application.OpenForms.OfType(Of SoldeLia.frmCloseAirMirrorHint)().Single()
                                            CType(hint.Controls.Find("cbNoHint", True)(0), CheckBox).Checked = True
                                            Raise(hint.Controls.Find("btnKeepAlive", True)(0), "OnClick", EventArgs.Empty)
                                        End Sub))
            mVnc.Close()
            Assert.IsFalse(mVnc.IsDisposed)
            Assert.IsFalse(mVnc.Visible, "the mirror was not kept in the background")
            Assert.IsFalse(SoldeLia.frmActionMenu.GetActionMenu(mDevice).Visible, "its action menu stayed on the screen")
            Assert.AreEqual(CInt(SoldeLia.CloseVNCType.KeepAlive), AirSetting.AirMirrorCloseType)
            mVnc.Close()
            Assert.IsFalse(mVnc.IsDisposed, "the kept choice was not used")
            Assert.AreSame(mVnc, SoldeLia.frmVNC.ShowVNC(AirSocket.Instance, mDevice, False, Nothing, Nothing))
            Assert.IsTrue(mVnc.Visible)
        Finally
            AirSetting.AirMirrorCloseType = 0
        End Try
    End Sub

    <Test>
    Public Sub ClosingDirectlyFromTheQuestionEndsTheMirror()
        Dim question As String = Nothing
        Dim log As New System.Collections.Concurrent.ConcurrentQueue(Of String)
        AddHandler mPhone.Logged, Sub(line) log.Enqueue(line)
        mVnc.BeginInvoke(New Action(Sub()
                                        Dim hint = Application.OpenForms.OfType(Of SoldeLia.frmCloseAirMirrorHint)().Single()
                                        question = hint.Controls.Find("lblWarning", True)(0).Text
                                        Raise(hint.Controls.Find("btnDirectClose", True)(0), "OnClick", EventArgs.Empty)
                                        If hint.Visible Then hint.DialogResult = DialogResult.Cancel
                                    End Sub))
        mVnc.Close()
        StringAssert.StartsWith("Close", question)
        Assert.IsTrue(mVnc.IsDisposed, "the mirror was not closed")
        Assert.IsTrue(NearbyTests.WaitFor(Function() log.Any(Function(l) l.Contains("mirror stopped"))), "the mirror did not stop")
    End Sub

    <Test>
    Public Sub FullScreenCarriesTheMirrorAndItsTools()
        Raise(Find("btnFull"), "OnClick", EventArgs.Empty)
        Assert.IsTrue(mVnc.IsFullScreen)
        Assert.IsInstanceOf(Of SoldeLia.frmFullScreenAirMirrorControl)(mVnc.AirMirrorControl.Parent)
        Drag(New Point(100, 190), New Point(100, 190))
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.Page = "Notes"))
        Dim tool = Application.OpenForms.OfType(Of SoldeLia.frmFullScreenCastTool)().Single()
        Dim button = Function(name As String) CType(tool.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tool), Control)
        Raise(button("btnBack"), "OnClick", EventArgs.Empty)
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.Page = "home"), "the full screen's back did not reach the phone")
        Raise(button("btnExit"), "OnClick", EventArgs.Empty)
        Assert.IsFalse(mVnc.IsFullScreen)
        Assert.AreSame(mVnc, mVnc.AirMirrorControl.Parent)
        Dim listeners = CType(GetType(AirSetting).GetField("SettingsChanged", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), [Delegate])
        Assert.IsFalse(listeners IsNot Nothing AndAlso listeners.GetInvocationList().Any(Function(d) d.Target Is tool), "the closed tool still listens to the settings")
    End Sub

    <Test>
    Public Sub FullScreenShortcutMenuCutsAndPastesOnThePhone()
        Drag(New Point(100, 190), New Point(100, 190))
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.Page = "Notes"))
        For Each key In {Keys.H, Keys.I}
            Raise(Find("txtInputBox"), "OnKeyDown", New KeyEventArgs(key))
        Next
        Raise(Find("btnFull"), "OnClick", EventArgs.Empty)
        Dim tool = Application.OpenForms.OfType(Of SoldeLia.frmFullScreenCastTool)().Single()
        Dim item = Function(name As String) CType(tool.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tool), ToolStripMenuItem)
        item("tsmiSelectAll").PerformClick()
        item("tsmiCut").PerformClick()
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.NoteText = ""), "the cut did not reach the phone: " & mPhone.NoteText)
        item("tsmiPaste").PerformClick()
        item("tsmiPaste").PerformClick()
        Assert.IsTrue(NearbyTests.WaitFor(Function() mPhone.NoteText = "hihi"), "the paste did not reach the phone: " & mPhone.NoteText)
    End Sub

    <Test>
    Public Sub ScreenshotIsAnnotatedAndSavedAsPng()
        Dim folder As String = quameVik.CoreFoundation.Folder.ScreenShotFolder
        Dim known = IO.Directory.GetFiles(folder, "*.png")
        Raise(Find("btnScreenshot"), "OnClick", EventArgs.Empty)
        Drag(New Point(40, 300), New Point(200, 400))
        CType(Find("rdbText"), RadioButton).Checked = True
        Raise(Find("rdbText"), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Dim setting = Application.OpenForms.OfType(Of SoldeLia.frmColorAndWidthSetting)().Single()
        Dim sizes = CType(GetType(SoldeLia.frmColorAndWidthSetting).GetProperty("cmsFontSize", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(setting), ContextMenuStrip)
        ' "BIG" at Large above, at Small below.
        For Each y In {440, 560}
            sizes.Items(If(y = 440, 0, 2)).PerformClick()
            Drag(New Point(50, y), New Point(50, y))
            Dim box = mPicture.Controls.OfType(Of TextBox)().Single(Function(t) t.Visible)
            box.Text = "BIG"
            Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Next
        Raise(Find("btnDone"), "OnClick", EventArgs.Empty)

        Dim saved = IO.Directory.GetFiles(folder, "*.png").Except(known).Single()
        Using png As New Bitmap(saved)
            Dim edge As Color = png.GetPixel(40 * png.Width \ Phone.PhoneServer.ScreenWidth + 1, 350 * png.Height \ Phone.PhoneServer.ScreenHeight)
            Assert.IsTrue(edge.R > 200 AndAlso edge.G < 80, "no rectangle drawn: " & edge.ToString())
            Dim inked = Function(top As Integer) (From x In Enumerable.Range(0, png.Width), y In Enumerable.Range(top * png.Height \ 640, 80 * png.Height \ 640) Where png.GetPixel(x, y).ToArgb() = Color.Red.ToArgb()).Count()
            Assert.Greater(inked(440), 2 * inked(560), "the text is not drawn in the size picked")
        End Using
        IO.File.Delete(saved)
    End Sub

    ''' <summary>The text tool's size button offers the named sizes; the one picked sets the size.</summary>
    <Test>
    Public Sub TextSizeMenuOffersTheNamedSizes()
        Using setting As New SoldeLia.frmColorAndWidthSetting()
            Dim menu = CType(GetType(SoldeLia.frmColorAndWidthSetting).GetProperty("cmsFontSize", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(setting), ContextMenuStrip)
            CollectionAssert.AreEqual({"Large", "Medium", "Small"}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
            menu.Items(0).PerformClick()
            Assert.AreEqual(30, setting.AnnotationFontSize)
        End Using
    End Sub

    <Test>
    Public Sub RecordingGivesAVideoAsLongAsTheRecording()
        Raise(Find("btnVideo"), "OnClick", EventArgs.Empty)
        Dim watch = Diagnostics.Stopwatch.StartNew()
        Dim frames As New HashSet(Of Image)
        NearbyTests.WaitFor(Function() frames.Add(mVnc.AirMirrorControl.mImgRefresh) AndAlso frames.Count > 9, 30)
        Raise(Find("btnVideo"), "OnClick", EventArgs.Empty)
        Dim recorded As Double = watch.Elapsed.TotalSeconds
        Assert.IsTrue(NearbyTests.WaitFor(Function() mVnc.Text.EndsWith(".mp4"), 30), "no video made")
        Dim video As String = mVnc.Text.Substring(mVnc.Text.IndexOf(" - ") + 3)
        Dim probe = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("ffprobe", "-v error -show_entries format=duration -of csv=p=0 """ & video & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim length As Double = Double.Parse(probe.StandardOutput.ReadToEnd().Trim(), Globalization.CultureInfo.InvariantCulture)
        Assert.AreEqual(recorded, length, recorded * 0.25, "the video does not last as long as the recording")
        IO.File.Delete(video)
    End Sub

End Class
