Imports System.Net
Imports System.Net.Sockets
Imports quameVik.Android

''' <summary>
''' Nearby devices. The program's discovery (NearbyHelper.Nearby) meets a second copy of
''' AirNearbyDevices started in the test, as a second copy of the program on this machine would.
''' </summary>
<TestFixture>
Public Class NearbyTests

    ''' <summary>
    ''' The nearby part of the device panel lists a copy that starts after it, and a computer that
    ''' only answers (it says no HELLO of its own) once the rescan link is clicked.
    ''' </summary>
    <Test>
    Public Sub TheDevicePanelListsANewcomerAndARescanFindsAQuietComputer()
        Dim panel As New SoldeLia.AirDeviceControl()
        Dim other As New SoldeLia.AirNearbyDevices() With {.LocalName = "Other copy"}
        Dim quiet As New UdpClient()
        Try
            panel.ShowNearby = True
            panel.CreateControl()
            Dim list As ListView = All(panel).OfType(Of ListView)().First()
            Assert.IsTrue(other.Start())
            Assert.IsTrue(WaitFor(Function() Names(list).Contains("Other copy")), "a copy that starts later is not listed")
            Assert.IsTrue(WaitFor(Function() other.Devices.Any(Function(d) d.DeviceID = SoldeLia.NearbyHelper.Nearby.LocalID)),
                          "the answer does not reach the copy that asked")

            quiet.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            quiet.Client.Bind(New IPEndPoint(IPAddress.Any, SoldeLia.NearbyHelper.Nearby.Port))
            Dim answered = Threading.Tasks.Task.Run(Sub()
                                                         Dim from As New IPEndPoint(IPAddress.Any, 0)
                                                         Do
                                                             Dim parts = Text.Encoding.UTF8.GetString(quiet.Receive(from)).Split(CChar(vbTab))
                                                             If parts(1) = "HELLO" AndAlso parts(2) = SoldeLia.NearbyHelper.Nearby.LocalID Then Exit Do
                                                         Loop
                                                         Dim data = Text.Encoding.UTF8.GetBytes(String.Join(vbTab, "NEARBY1", "HERE", "quiet-1", "Quiet PC"))
                                                         quiet.Send(data, data.Length, from)
                                                     End Sub)
            ClickReset(panel)
            Assert.IsTrue(WaitFor(Function() Names(list).Contains("Quiet PC")), "the rescan does not find the computer")
        Finally
            quiet.Close()
            other.Stop()
            SoldeLia.NearbyHelper.Nearby.Stop()
            panel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A file another copy sends to this one is accepted in the nearby transfer list and written to
    ''' the receive folder byte for byte.
    ''' </summary>
    <Test>
    Public Sub AFileSentByANearbyCopyArrivesInTheTransferList()
        Dim other As New SoldeLia.AirNearbyDevices()
        Dim transfers As New SoldeLia.frmNearbyTransferList()
        Dim source As String = IO.Path.Combine(IO.Path.GetTempPath(), "nearby-" & Guid.NewGuid().ToString("N") & ".bin")
        Dim bytes(300000) As Byte
        Call New Random(17).NextBytes(bytes)
        IO.File.WriteAllBytes(source, bytes)
        Try
            transfers.Show()
            Assert.IsTrue(SoldeLia.NearbyHelper.HadPermission)
            Assert.IsTrue(other.Start())
            Assert.IsTrue(WaitFor(Function() other.Devices.Any(Function(d) d.DeviceID = SoldeLia.NearbyHelper.Nearby.LocalID)))
            Assert.IsTrue(other.SendFiles(other.Devices.First(Function(d) d.DeviceID = SoldeLia.NearbyHelper.Nearby.LocalID), {source}))

            Dim target As String = IO.Path.Combine(AirSetting.ReceiveFileFolder, IO.Path.GetFileName(source))
            Assert.IsTrue(WaitFor(Function() IO.File.Exists(target)), "the file is not written on the receiving side")
            CollectionAssert.AreEqual(bytes, IO.File.ReadAllBytes(target))
            ' The row shows the state in the words of the file windows (done).
            Dim grid As DataGridView = All(transfers).OfType(Of DataGridView)().First()
            Assert.IsTrue(WaitFor(Function() grid.Rows.Cast(Of DataGridViewRow)().Any(Function(r) CStr(r.Cells(0).Value) = IO.Path.GetFileName(source) AndAlso CStr(r.Cells(2).Value) = SoldeLia.LanguageFunctions.GetMultiLanguage("file_done", "done"))),
                          "the transfer list does not show the file received")
        Finally
            other.Stop()
            SoldeLia.NearbyHelper.Nearby.Stop()
            transfers.Close()
            IO.File.Delete(source)
        End Try
    End Sub

    ''' <summary>
    ''' Reset starts the device panel's nearby list afresh: a computer that does not answer is gone at
    ''' once and a live copy answers again. A computer that stops answering leaves by itself, and a
    ''' copy that stops (as one that exits) leaves at once.
    ''' </summary>
    <Test>
    Public Sub ResetStartsAfreshAndComputersThatStopAnsweringLeave()
        Dim panel As New SoldeLia.AirDeviceControl()
        Dim other As New SoldeLia.AirNearbyDevices() With {.LocalName = "Other copy"}
        Dim silent As New UdpClient() With {.EnableBroadcast = True}
        Dim hello = Text.Encoding.UTF8.GetBytes(String.Join(vbTab, "NEARBY1", "HELLO", "silent-1", "Silent PC"))
        Dim sayHello = Sub() silent.Send(hello, hello.Length, New IPEndPoint(SoldeLia.NearbyHelper.Nearby.Address, SoldeLia.NearbyHelper.Nearby.Port))
        Try
            panel.ShowNearby = True
            panel.CreateControl()
            Dim list As ListView = All(panel).OfType(Of ListView)().First()
            Assert.IsTrue(other.Start())
            sayHello()
            Assert.IsTrue(WaitFor(Function() Names(list).Contains("Silent PC") AndAlso Names(list).Contains("Other copy")))

            ClickReset(panel)
            Assert.IsFalse(Names(list).Contains("Silent PC"), "Reset keeps a computer that does not answer")
            Assert.IsTrue(WaitFor(Function() Names(list).Contains("Other copy")), "a live copy is not listed again after Reset")

            sayHello()
            Assert.IsTrue(WaitFor(Function() Names(list).Contains("Silent PC")))
            Assert.IsTrue(WaitFor(Function() Not Names(list).Contains("Silent PC"), 15), "a computer that stopped answering stays listed")
            Assert.IsTrue(Names(list).Contains("Other copy"), "a copy that answers leaves the list")

            other.Stop()
            Assert.IsTrue(WaitFor(Function() Not Names(list).Contains("Other copy"), 2), "a copy that said goodbye stays listed")
        Finally
            silent.Close()
            other.Stop()
            SoldeLia.NearbyHelper.Nearby.Stop()
            panel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A file another copy sends shows the transfer list in the main window, over the message center
    ''' and its header; the list's Back link shows them again.
    ''' </summary>
    <Test>
    Public Sub TheTransferListOfAReceivedFileGoesBackToTheMainWindow()
        SoldeLia.Master.User = New AirUser()
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Dim other As New SoldeLia.AirNearbyDevices()
        Dim source As String = IO.Path.Combine(IO.Path.GetTempPath(), "nearby-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(source, "from the other copy")
        Try
            Dim panel As Panel = SoldeLia.frmMain.NoPaddingDockContentsPanel
            Assert.IsTrue(other.Start())
            Assert.IsTrue(WaitFor(Function() other.Devices.Any(Function(d) d.DeviceID = SoldeLia.NearbyHelper.Nearby.LocalID)))
            Assert.IsTrue(other.SendFiles(other.Devices.First(Function(d) d.DeviceID = SoldeLia.NearbyHelper.Nearby.LocalID), {source}))
            Dim list As Func(Of SoldeLia.frmNearbyTransferList) = Function() panel.Controls.OfType(Of SoldeLia.frmNearbyTransferList)().FirstOrDefault()
            Assert.IsTrue(WaitFor(Function() list() IsNot Nothing AndAlso list().Visible AndAlso panel.Controls.GetChildIndex(list()) = 0),
                          "the received file's list does not show in the main window")

            Dim back As LinkLabel = CType(list().Controls.Find("lblBack", True).Single(), LinkLabel)
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(back, {New LinkLabelLinkClickedEventArgs(back.Links(0))})
            Assert.IsFalse(list().Visible, "the list stays over the message center")
            Assert.IsTrue(center.Visible)
        Finally
            other.Stop()
            SoldeLia.NearbyHelper.Nearby.Stop()
            MainWindowTests.Done(center)
            IO.File.Delete(source)
        End Try
    End Sub

    ''' <summary>
    ''' A file dropped on a nearby computer's row of the main window's device panel is offered to that
    ''' computer (the drop raised as a real one is).
    ''' </summary>
    <Test>
    Public Sub AFileDroppedOnTheNearbyRowOfTheDevicePanelIsOfferedToThatComputer()
        SoldeLia.Master.User = New AirUser()
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Dim other As New SoldeLia.AirNearbyDevices() With {.LocalName = "Drop target"}
        Dim offered As New Concurrent.ConcurrentBag(Of String)
        AddHandler other.OnNearbyFileOffered, Sub(s, e) offered.Add(e.Name)
        Dim source As String = IO.Path.Combine(IO.Path.GetTempPath(), "nearby-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(source, "dropped")
        Try
            Dim list As ListView = All(SoldeLia.frmMain.DeviceControl).OfType(Of ListView)().Single()
            Assert.IsTrue(other.Start())
            Assert.IsTrue(WaitFor(Function() Names(list).Contains("Drop target")))
            Dim row As Rectangle = list.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Drop target").Bounds
            Dim at As Point = list.PointToScreen(New Point(row.X + 5, row.Y + row.Height \ 2))
            Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {source}), 0, at.X, at.Y, DragDropEffects.Copy, DragDropEffects.Copy)
            GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {drop})
            Assert.IsTrue(WaitFor(Function() offered.Contains(IO.Path.GetFileName(source))), "the dropped file is not offered to the computer")
        Finally
            other.Stop()
            SoldeLia.NearbyHelper.Nearby.Stop()
            MainWindowTests.Done(center)
            IO.File.Delete(source)
        End Try
    End Sub

    ''' <summary>
    ''' The nearby list, a window without a frame, gives way to the main window's device list.
    ''' </summary>
    <Test>
    Public Sub ViewTheDeviceListClosesTheNearbyList()
        Using f As New SoldeLia.frmNearbyDeviceListview(Nothing)
            f.Show()
            CType(f.Controls.Find("btnViewList", True)(0), Object).PerformClick()
            Assert.IsTrue(f.IsDisposed, "the nearby list stays over the main window")
        End Using
    End Sub

    ''' <summary>
    ''' What is typed in the nearby list's search box narrows it to the computers whose name holds it;
    ''' an emptied box lists them all again.
    ''' </summary>
    <Test>
    Public Sub TheNearbyListsSearchKeepsTheNamesThatHoldItsText()
        Dim other As New SoldeLia.AirNearbyDevices() With {.LocalName = "Other copy"}
        Using f As New SoldeLia.frmNearbyDeviceListview(Nothing)
            Try
                f.Show()
                Dim list As ListView = All(f).OfType(Of ListView)().Single()
                Dim search As Control = f.Controls.Find("txtSearch", True)(0)
                Assert.IsTrue(other.Start())
                Assert.IsTrue(WaitFor(Function() Names(list).Contains("Other copy")))
                search.Text = "r cop"
                Assert.IsTrue(Names(list).Contains("Other copy"), "a name that holds the text is not listed")
                search.Text = "zzz-nothing"
                Assert.IsEmpty(Names(list), "a name that does not hold the text stays listed")
                search.Text = ""
                Assert.IsTrue(Names(list).Contains("Other copy"), "the emptied box does not list all again")
            Finally
                other.Stop()
                SoldeLia.NearbyHelper.Nearby.Stop()
            End Try
        End Using
    End Sub

    Private Shared Sub ClickReset(panel As Control)
        Dim link As LinkLabel = All(All(panel).OfType(Of SoldeLia.ucNearbyBottom)().First()).OfType(Of LinkLabel)().First()
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Shared Function Names(list As ListView) As List(Of String)
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
    End Function

    Private Shared Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Friend Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < deadline
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function

End Class
