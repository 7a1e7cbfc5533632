''' <summary>
''' File transfer, with the stand-in phone (stubs/Phone) on free ports: files sent to a
''' device land in the phone's storage byte for byte with their rows in the transfer list; a text
''' arrives; the phone's files are listed and one fetched; a file already on the phone is asked
''' about and each answer applied; a file the phone offers is received and saved; the file-exists
''' dialog records and ends with the choice.
''' </summary>
<TestFixture>
Public Class FileTransferTests

    Private mFolder As String
    Private mPhone As Phone.PhoneServer
    Private mDevice As AirDevice
    Private mReceived As String
    Private mReceiveFolder As String
    Private mAnswerUntil As DateTime

    <SetUp>
    Public Sub StartPhone()
        mPhone = ConnectTests.StartPhone(mFolder)
        mDevice = ConnectTests.DeviceOf(mPhone)
        mReceived = IO.Path.Combine(mFolder, "pc")
        mReceiveFolder = AirSetting.ReceiveFileFolder
        AirSetting.ReceiveFileFolder = mReceived
    End Sub

    <TearDown>
    Public Sub StopPhone()
        AirSetting.ReceiveFileFolder = mReceiveFolder
        mAnswerUntil = DateTime.MinValue
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf frm Is SoldeLia.frmAndroidFileBase OrElse TypeOf frm Is SoldeLia.frmFileReceive Then frm.Close()
        Next
        AirDeviceWebSocket.GetAirDeviceWebSocket(mDevice).CloseWebSocket(False)
        mPhone.Dispose()
    End Sub

    Private Function PcFile(name As String, size As Integer) As String
        Dim bytes(size - 1) As Byte
        Dim rnd As New Random(size)
        rnd.NextBytes(bytes)
        Dim path As String = IO.Path.Combine(mFolder, name)
        IO.File.WriteAllBytes(path, bytes)
        Return path
    End Function

    Private Function OnPhone(name As String) As String
        Return IO.Path.Combine(mPhone.StorageRoot, "Download", name)
    End Function

    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Two files dropped on the phone's row of the main window's device panel (the drop raised as a real one is).</summary>
    <Test>
    Public Sub FilesDroppedOnTheDeviceArriveWithTheirProgress()
        Dim a As String = PcFile("a.bin", 700000), b As String = PcFile("b.txt", 10)
        Dim user As New AirUser()
        user.RefreshDeviceList(New Dictionary(Of String, AirDevice) From {{mDevice.IPForLan, mDevice}}, True)
        SoldeLia.Master.User = user
        Dim main As New SoldeLia.MainForm()
        Try
            main.ShowForm(GetType(SoldeLia.frmMain))
            main.Show()
            Application.DoEvents()
            Dim list As DataGridView = Find(Of DataGridView)(main, "dgvDevices")
            Dim cell As Rectangle = list.GetRowDisplayRectangle(0, True)
            Dim at As Point = list.PointToScreen(New Point(cell.X + 10, cell.Y + cell.Height \ 2))
            Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {a, b}), 0, at.X, at.Y, DragDropEffects.Copy, DragDropEffects.Copy)
            GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {drop})
            Dim frm As SoldeLia.frmAndroidFileBase = Application.OpenForms.OfType(Of SoldeLia.frmAndroidFileBase).Single()
            Dim rows As ListView = Find(Of ListView)(frm, "lvwTransfer")
            Assert.IsTrue(NearbyTests.WaitFor(Function() rows.Items.Count = 2 AndAlso rows.Items.Cast(Of ListViewItem).All(Function(r) r.SubItems(2).Text = "100%"), 20), "the transfers did not end")
            CollectionAssert.AreEqual(IO.File.ReadAllBytes(a), IO.File.ReadAllBytes(OnPhone("a.bin")))
            CollectionAssert.AreEqual(IO.File.ReadAllBytes(b), IO.File.ReadAllBytes(OnPhone("b.txt")))
            Assert.IsTrue(NearbyTests.WaitFor(Function() Find(Of Control)(main, "lblDragAndDrop").Text.StartsWith(mDevice.Name)), "the device panel shows no transfer")
        Finally
            main.Close()
            SoldeLia.Master.User = Nothing
        End Try
    End Sub

    <Test>
    Public Sub FloatingButtonSendsADroppedFileToTheConnectedPhone()
        Dim c As String = PcFile("c.bin", 50000)
        Dim known As Dictionary(Of String, AirDevice) = AirSocket.Instance.AllDevices
        AirSocket.Instance.AllDevices = New Dictionary(Of String, AirDevice) From {{mDevice.DeviceID, mDevice}}
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(mDevice, AirLinkDeviceType.Manual))
            SoldeLia.frmFloatingButton.ShowFlatingButton()
            Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {c}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
            GetType(Form).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(SoldeLia.frmFloatingButton.Instance, {drop})
            Assert.IsTrue(NearbyTests.WaitFor(Function() IO.File.Exists(OnPhone("c.bin")) AndAlso New IO.FileInfo(OnPhone("c.bin")).Length = 50000, 20), "the dropped file did not reach the phone")
            CollectionAssert.AreEqual(IO.File.ReadAllBytes(c), IO.File.ReadAllBytes(OnPhone("c.bin")))
        Finally
            SoldeLia.frmFloatingButton.CloseFlatingButton()
            AirSocket.Instance.AllDevices = known
        End Try
    End Sub

    <Test>
    Public Sub FloatingButtonShowsItsTransferGuideTheFirstTimeOnly()
        AirSetting.ShowFloatingGuide = False
        Try
            SoldeLia.frmFloatingButton.ShowFlatingButton()
            Dim fb As SoldeLia.frmFloatingButton = SoldeLia.frmFloatingButton.Instance
            Dim guide As SoldeLia.frmFloatingTransferGuide = Application.OpenForms.OfType(Of SoldeLia.frmFloatingTransferGuide).Single()
            Dim arrow As SoldeLia.frmFloatingGuideArrow = Application.OpenForms.OfType(Of SoldeLia.frmFloatingGuideArrow).Single()
            Assert.IsTrue(guide.Visible AndAlso arrow.Visible)
            Assert.IsTrue(guide.Left = fb.Right OrElse guide.Right = fb.Left, "the guide is not beside the button")
            Assert.AreEqual(fb.Top, arrow.Bottom, "the arrow does not point at the button")
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(guide, {EventArgs.Empty})
            Assert.IsTrue(guide.IsDisposed AndAlso arrow.IsDisposed)
            SoldeLia.frmFloatingButton.CloseFlatingButton()
            SoldeLia.frmFloatingButton.ShowFlatingButton()
            Assert.IsEmpty(Application.OpenForms.OfType(Of SoldeLia.frmFloatingTransferGuide).ToList())
        Finally
            SoldeLia.frmFloatingButton.CloseFlatingButton()
        End Try
    End Sub

    <Test>
    Public Sub TextSentArrives()
        Dim frm As SoldeLia.frmAndroidFileBase = SoldeLia.frmAndroidFileBase.ShowFiles(Nothing, mDevice)
        Find(Of TextBox)(frm, "txtText").Text = "hello phone"
        Find(Of Button)(frm, "btnSendText").PerformClick()
        Dim texts As String = IO.Path.Combine(mFolder, "texts.json")
        Assert.IsTrue(NearbyTests.WaitFor(Function() IO.File.Exists(texts)), "no text reached the phone")
        StringAssert.Contains("hello phone", IO.File.ReadAllText(texts))
    End Sub

    <Test>
    Public Sub PhoneFilesAreListedAndOneFetched()
        IO.Directory.CreateDirectory(OnPhone(""))
        IO.File.Copy(PcFile("photo.jpg", 300000), OnPhone("photo.jpg"))
        Dim frm As SoldeLia.frmAndroidFileBase = SoldeLia.frmAndroidFileBase.ShowFiles(Nothing, mDevice)
        Dim files As ListView = Find(Of ListView)(frm, "lvwFiles")
        Assert.IsTrue(NearbyTests.WaitFor(Function() files.Items.Count = 1), "the phone's folder is not listed")
        files.Items(0).Selected = True
        Find(Of Button)(frm, "btnDownload").PerformClick()
        Dim saved As String = IO.Path.Combine(mReceived, "photo.jpg")
        Assert.IsTrue(NearbyTests.WaitFor(Function() IO.File.Exists(saved) AndAlso New IO.FileInfo(saved).Length = 300000, 20), "the file was not fetched")
        CollectionAssert.AreEqual(IO.File.ReadAllBytes(OnPhone("photo.jpg")), IO.File.ReadAllBytes(saved))
    End Sub

    ''' <summary>Sends x.txt to the phone where one is already, answering the (modal) question with the button.</summary>
    Private Sub SendAnswering(text As String, button As String)
        Dim path As String = IO.Path.Combine(mFolder, "x.txt")
        IO.File.WriteAllText(path, text)
        Dim asked As Boolean = False
        Dim answer As New Threading.Thread(
            Sub()
                Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
                While Not asked AndAlso DateTime.Now < deadline
                    Threading.Thread.Sleep(100)
                    Try
                        Dim dlg As SoldeLia.frmFileExist = Application.OpenForms.OfType(Of SoldeLia.frmFileExist).FirstOrDefault()
                        If dlg IsNot Nothing AndAlso dlg.IsHandleCreated Then dlg.Invoke(New MethodInvoker(
                            Sub()
                                If Not dlg.Visible Then Return
                                asked = True
                                Find(Of Button)(dlg, button).PerformClick()
                            End Sub))
                    Catch ex As InvalidOperationException
                    End Try
                End While
            End Sub) With {.IsBackground = True}
        answer.Start()
        SoldeLia.frmAndroidFileBase.SendFiles(Nothing, mDevice, {path})
        Dim rows As ListView = Find(Of ListView)(Application.OpenForms.OfType(Of SoldeLia.frmAndroidFileBase).Single(), "lvwTransfer")
        Assert.IsTrue(NearbyTests.WaitFor(Function() asked AndAlso rows.Items.Cast(Of ListViewItem).Last().SubItems(3).Text <> "waiting" AndAlso Not rows.Items.Cast(Of ListViewItem).Last().SubItems(3).Text.Contains("/"), 20),
                      If(asked, "the send did not end: ", "no question: ") & button)
    End Sub

    <Test>
    Public Sub FileAlreadyOnThePhoneIsAskedAboutAndTheAnswerApplied()
        IO.Directory.CreateDirectory(OnPhone(""))
        IO.File.WriteAllText(OnPhone("x.txt"), "old")
        Dim files As ListView = Find(Of ListView)(SoldeLia.frmAndroidFileBase.ShowFiles(Nothing, mDevice), "lvwFiles")
        Assert.IsTrue(NearbyTests.WaitFor(Function() files.Items.Count = 1), "the phone's folder is not listed")
        SendAnswering("skipped", "btnSkip")
        SendAnswering("second", "btnCopyNew")
        SendAnswering("new", "btnCopyAndReplace")
        Assert.AreEqual("new", IO.File.ReadAllText(OnPhone("x.txt")))
        Assert.AreEqual("second", IO.File.ReadAllText(OnPhone("x (1).txt")))
        SendAnswering("cancelled", "btnCancel")
        Assert.AreEqual("new", IO.File.ReadAllText(OnPhone("x.txt")))
        Assert.AreEqual(2, IO.Directory.GetFiles(OnPhone("")).Length)
    End Sub

    <Test>
    Public Sub SendThePhoneRefusesShowsTheFailure()
        IO.Directory.CreateDirectory(OnPhone("x.txt"))
        Dim files As ListView = Find(Of ListView)(SoldeLia.frmAndroidFileBase.ShowFiles(Nothing, mDevice), "lvwFiles")
        Assert.IsTrue(NearbyTests.WaitFor(Function() files.Items.Count = 1), "the phone's folder is not listed")
        SendAnswering("data", "btnCopyAndReplace")
        Dim row As ListViewItem = Find(Of ListView)(files.FindForm(), "lvwTransfer").Items.Cast(Of ListViewItem).Last()
        Assert.IsFalse(CType(row.Tag, quameVik.CoreFoundation.DataTransferEventArgs).Success)
        StringAssert.DoesNotContain("x.txt", row.SubItems(3).Text, "the phone's path stands for the failure")
    End Sub

    ''' <summary>Answers up to most file-exists questions (on a thread of its own, for 20 s or until the test ends) with the button, ticking "Don't ask again" first where kept; the count of questions.</summary>
    Private Function AnswerEach(button As String, kept As Boolean, most As Integer) As Func(Of Integer)
        Dim asked As Integer = 0
        Dim answer As New Threading.Thread(
            Sub()
                Do
                    Threading.Thread.Sleep(100)
                    If DateTime.Now >= mAnswerUntil OrElse asked >= most Then Exit Do
                    Dim dlg As SoldeLia.frmFileExist = Application.OpenForms.OfType(Of SoldeLia.frmFileExist).FirstOrDefault()
                    Try
                        If dlg IsNot Nothing AndAlso dlg.IsHandleCreated Then dlg.Invoke(New MethodInvoker(
                            Sub()
                                If Not dlg.Visible OrElse dlg.Operate <> DialogResult.None Then Return
                                asked += 1
                                dlg.UnPrompt = kept
                                Find(Of Button)(dlg, button).PerformClick()
                            End Sub))
                    Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is ObjectDisposedException
                    End Try
                Loop
            End Sub) With {.IsBackground = True}
        mAnswerUntil = DateTime.Now.AddSeconds(20)
        answer.Start()
        Return Function() asked
    End Function

    <Test>
    Public Sub DownloadsOfFilesAlreadyOnThePcFollowTheAnswer()
        IO.Directory.CreateDirectory(OnPhone(""))
        IO.Directory.CreateDirectory(mReceived)
        For Each name As String In {"a.txt", "b.txt"}
            IO.File.WriteAllText(OnPhone(name), "phone")
            IO.File.WriteAllText(IO.Path.Combine(mReceived, name), "pc")
        Next
        Dim frm As SoldeLia.frmAndroidFileBase = SoldeLia.frmAndroidFileBase.ShowFiles(Nothing, mDevice)
        Dim files As ListView = Find(Of ListView)(frm, "lvwFiles"), rows As ListView = Find(Of ListView)(frm, "lvwTransfer")
        Dim allEnded As Func(Of Boolean) = Function() rows.Items.Cast(Of ListViewItem).All(Function(r) CType(r.Tag, quameVik.CoreFoundation.DataTransferEventArgs).HasEnded)
        Assert.IsTrue(NearbyTests.WaitFor(Function() files.Items.Count = 2), "the phone's folder is not listed")
        AnswerEach("btnCopyNew", False, 1)
        files.Items(0).Selected = True
        Find(Of Button)(frm, "btnDownload").PerformClick()
        Assert.IsTrue(NearbyTests.WaitFor(Function() IO.File.Exists(IO.Path.Combine(mReceived, "a (1).txt")) AndAlso allEnded(), 20), "keeping both left a row that never ends")
        Assert.AreEqual(1, rows.Items.Count)
        Dim asked As Func(Of Integer) = AnswerEach("btnSkip", True, 2)
        files.Items(1).Selected = True
        Find(Of Button)(frm, "btnDownload").PerformClick()
        Assert.IsTrue(NearbyTests.WaitFor(Function() rows.Items.Count = 3 AndAlso allEnded(), 20), "the downloads did not end")
        Assert.AreEqual(1, asked(), "the answer kept was asked again")
        Assert.IsTrue(NearbyTests.WaitFor(Function() Find(Of Label)(frm, "lblStatus").Text.Contains("   0 ")), "the count of transfers stays above none: " & Find(Of Label)(frm, "lblStatus").Text)
        Assert.AreEqual("pc", IO.File.ReadAllText(IO.Path.Combine(mReceived, "b.txt")))
    End Sub

    <Test>
    Public Sub FileOfferedByThePhoneIsReceivedAndSaved()
        IO.Directory.CreateDirectory(OnPhone(""))
        IO.File.Copy(PcFile("song.mp3", 400000), OnPhone("song.mp3"))
        SoldeLia.Master.Socket = AirSocket.Instance
        Try
            Assert.IsTrue(AirSocket.Instance.LinkDeviceEx(mDevice, AirLinkDeviceType.Manual))
            mPhone.RunCommand("offer /sdcard/Download/song.mp3")
            Dim saved As String = IO.Path.Combine(mReceived, "song.mp3")
            Assert.IsTrue(NearbyTests.WaitFor(Function() Application.OpenForms.OfType(Of SoldeLia.frmFileReceive).Any() AndAlso
                                                  Find(Of ListView)(Application.OpenForms.OfType(Of SoldeLia.frmFileReceive).Single(), "lvwFiles").Items.Cast(Of ListViewItem).Any(Function(r) r.SubItems(3).Text = saved), 20),
                          "the offered file was not received")
            CollectionAssert.AreEqual(IO.File.ReadAllBytes(OnPhone("song.mp3")), IO.File.ReadAllBytes(saved))
        Finally
            SoldeLia.Master.Socket = Nothing
        End Try
    End Sub

    <Test>
    Public Sub FileExistsDialogRecordsTheChoice()
        Using f As New SoldeLia.frmFileExist(Nothing, True)
            f.Path = "/sdcard/Download/a.jpg"
            f.Show()
            Application.DoEvents()
            Dim choices As New Dictionary(Of String, DialogResult) From {
                {"btnCopyAndReplace", DialogResult.OK}, {"btnCopyNew", DialogResult.Retry},
                {"btnNoCopy", DialogResult.Ignore}, {"btnSkip", DialogResult.No}, {"btnCancel", DialogResult.Cancel}}
            For Each choice In choices
                CType(f.Controls.Find(choice.Key, True)(0), Button).PerformClick()
                Assert.AreEqual(choice.Value, f.Operate, choice.Key)
            Next
            f.Close()
        End Using

        Using f As New SoldeLia.frmFileExist(Nothing, False)
            f.Show()
            Application.DoEvents()
            Dim copyNew As Control = f.Controls.Find("btnCopyNew", True)(0), noCopy As Control = f.Controls.Find("btnNoCopy", True)(0)
            Dim skip As Control = f.Controls.Find("btnSkip", True)(0)
            Assert.IsFalse(f.Controls.Find("btnCopyAndReplace", True)(0).Visible, "replace is offered where overwriting is not allowed")
            Assert.IsTrue(copyNew.Visible)
            Assert.IsFalse(noCopy.Bounds.IntersectsWith(skip.Bounds) OrElse noCopy.Bounds.IntersectsWith(copyNew.Bounds), "the rows overlap")
            f.Close()
        End Using
    End Sub

End Class
