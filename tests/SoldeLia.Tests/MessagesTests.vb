''' <summary>
''' Messages: the message editor's face picker offers the faces and hands the clicked one
''' on, closing as OK.
''' </summary>
<TestFixture>
Public Class MessagesTests

    <Test>
    Public Sub FacePickerHandsOnTheClickedFace()
        Using f As New SoldeLia.frmAndroidSMSFaces()
            f.InitialFaces()
            Dim items As List(Of Control) = All(f).Where(Function(c) TypeOf c Is SoldeLia.CtrlFaceItem).ToList()
            Assert.AreEqual(SoldeLia.AndroidFace.Keys.Count(), items.Count, "one item a face")

            Dim picked As String = Nothing
            AddHandler f.FaceChange, Sub(face) picked = face
            GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(
                items(2), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Dim third As String = SoldeLia.AndroidFace.Keys(2)
            Assert.AreEqual(third, picked)
            Assert.AreEqual(third, f.Face)
            Assert.AreEqual(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    <Test>
    Public Sub FacePickerShowsItsFacesBeforeTheyAreHovered()
        Using f As New SoldeLia.frmAndroidSMSFaces()
            f.InitialFaces()
            Dim item As Control = All(f).First(Function(c) TypeOf c Is SoldeLia.CtrlFaceItem)
            Using bmp As New Bitmap(item.Width, item.Height)
                item.DrawToBitmap(bmp, item.ClientRectangle)
                Dim back As Integer = bmp.GetPixel(0, 0).ToArgb()
                Assert.IsTrue(Enumerable.Range(0, bmp.Width * bmp.Height).Any(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).ToArgb() <> back), "the face is not drawn")
            End Using
        End Using
    End Sub

    <Test>
    Public Sub EmojiPickerHandsOnTheClickedEmoji()
        Using f As New SoldeLia.frmEmoji()
            f.Show()
            Application.DoEvents()
            Dim grid As SoldeLia.EmojiGroupControl = All(f).OfType(Of SoldeLia.EmojiGroupControl)().Single()
            Dim picked As String = Nothing
            AddHandler f.EmojiSelected, Sub(s, e) picked = e.Value
            ' The second cell of the first line of the faces.
            Dim w As Integer = 26 + SoldeLia.EmojiConsts.MARGIN_BETWEEN_ITEM
            Dim x As Integer = (grid.ClientSize.Width - w * SoldeLia.EmojiConsts.COUNT_PER_LINE + SoldeLia.EmojiConsts.MARGIN_BETWEEN_ITEM) \ 2 + w + 5
            Dim y As Integer = (grid.ClientSize.Height - w * SoldeLia.EmojiConsts.MAX_LINE + SoldeLia.EmojiConsts.MARGIN_BETWEEN_ITEM) \ 2 + 5
            grid.Refresh()
            GetType(SoldeLia.EmojiGroupControl).GetMethod("_OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {x, y})
            Assert.AreEqual(Char.ConvertFromUtf32(128577), picked)
        End Using
    End Sub

    <Test>
    Public Sub ThreadsContactsAndASentMessageGoThroughThePhone()
        Dim folder As String = Nothing
        Using phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
            IO.File.WriteAllText(IO.Path.Combine(folder, "sms.json"), "[{""id"":1,""threadId"":7,""address"":""+1 555 0100"",""name"":""Amy"",""body"":""Lunch?"",""date"":5,""type"":1,""read"":1}]")
            IO.File.WriteAllText(IO.Path.Combine(folder, "contacts.json"), "[{""id"":""1"",""name"":""Amy"",""phones"":[{""number"":""+1 555 0100""}]}]")
            Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
            dev.Socket = New AirSocket(dev)

            Dim groups As SoldeLia.SMSGroupControl = SoldeLia.SMSGroupControl.GetSMSGroupControl(dev)
            groups.GetAllSMSGroup()
            Assert.AreEqual("Amy", groups.ListSMSGroup.Single().ContactName)
            Dim contacts As AirdroidContact = AirdroidContact.Instance(dev, dev.Socket)
            Assert.IsTrue(contacts.Load(True))
            Assert.AreEqual("Amy", contacts.GetContactByPhoneNumber("0015550100").FirstName, "the same number without the country code")

            Dim thread As SoldeLia.SMSMessageControl = SoldeLia.SMSMessageControl.GetSMSMessageControl(dev, groups.ListSMSGroup(0))
            thread.GetShowSMSMessage()
            Assert.AreEqual("Lunch?", thread.ListSMSMessage.Single().Content)
            Dim text As String = "Yes " & Char.ConvertFromUtf32(&H1F603)
            Assert.IsTrue(thread.SendNewMessage(text))
            thread.GetShowSMSMessage()
            Assert.AreEqual({"Lunch?", text}, thread.ListSMSMessage.Select(Function(m) m.Content).ToArray(), "the phone keeps the sent message in the thread")
        End Using
    End Sub

    <Test>
    Public Sub OpeningAThreadMarksItReadOnThePhoneAndInTheList()
        Dim folder As String = Nothing
        Using phone As Phone.PhoneServer = ConnectTests.StartPhone(folder)
            Dim file As String = IO.Path.Combine(folder, "sms.json")
            IO.File.WriteAllText(file, "[{""id"":1,""threadId"":7,""address"":""+1 555 0100"",""name"":""Amy"",""body"":""Lunch?"",""date"":5,""type"":1,""read"":0}]")
            Dim dev As AirDevice = ConnectTests.DeviceOf(phone)
            dev.Socket = New AirSocket(dev)
            Dim user As New AirUser()
            user.Notifys.Add(New AirNotify With {.ID = "1", .Sku = "+15550100", .NotifyType = AirNotifyType.Sms, .TotalItems = 1})
            SoldeLia.Master.User = user
            Dim f As SoldeLia.frmSMS = SoldeLia.frmSMS.ShowSMS(dev, "+15550100")
            Try
                Dim threads As ListBox = f.Controls.OfType(Of ListBox)().Single(Function(l) l.Dock = DockStyle.Left)
                Assert.AreEqual("Amy (1): Lunch?", threads.SelectedItem.ToString(), "the list still counts it new")
                StringAssert.Contains("""read"":1", IO.File.ReadAllText(file), "the phone did not mark it read")
                Assert.AreEqual(0, user.SystemNotificationUnreadCount, "its notice is still unread")
            Finally
                f.Close()
                SoldeLia.Master.User = Nothing
            End Try
        End Using
    End Sub

    Private Shared Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

End Class
