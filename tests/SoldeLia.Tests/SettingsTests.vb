''' <summary>
''' The settings window's pages (about, trusted devices, device name, receive folder) and
''' the dimming it raises over the main window.
''' </summary>
<TestFixture>
Public Class SettingsTests

    ''' <summary>The settings window opened from the main window, on the page of that section button.</summary>
    Private Shared Function OpenSettings(center As SoldeLia.frmMsgCenter, Optional section As String = "btnSettings") As SoldeLia.frmSettings
        CType(center.Controls.Find("btn_Setting", True)(0), Button).PerformClick()
        NearbyTests.WaitFor(Function() Application.OpenForms.OfType(Of SoldeLia.frmSettings)().Any(Function(f) f.Visible))
        Dim frm As SoldeLia.frmSettings = Application.OpenForms.OfType(Of SoldeLia.frmSettings)().First(Function(f) f.Visible)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.Controls.Find(section, True)(0), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Return frm
    End Function

    Private Shared Function Overlays() As IEnumerable(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Opacity < 1 AndAlso f.BackColor = Color.Black)
    End Function

    <Test>
    Public Sub AboutPageShowsTheVersionAndTheDimmingGoesWithTheWindow()
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Dim frm As SoldeLia.frmSettings = OpenSettings(center, "btnAbout")
            StringAssert.Contains(quameVik.CoreFoundation.Common.GetSoftVersion(), frm.Controls.Find("pnlAbout", True)(0).Controls("TbLabel2").Text)
            Assert.AreEqual(1, Overlays().Count(), "the main window is not dimmed")
            frm.Close()
            Application.DoEvents()
            Assert.IsEmpty(Overlays(), "the dimming stays after the window closed")
        Finally
            MainWindowTests.Done(center)
        End Try
    End Sub

    <Test>
    Public Sub SavedDeviceNameIsTheNameThisComputerGivesOut()
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Dim frm As SoldeLia.frmSettings = OpenSettings(center)
            CType(frm.Controls.Find("btnEdit", True)(0), Button).PerformClick()
            frm.Controls.Find("txtDeviceName", True)(0).Text = "Desk 7"
            CType(frm.Controls.Find("btnSaveDeviceName", True)(0), Button).PerformClick()
            Assert.AreEqual("Desk 7", quameVik.CoreFoundation.Common.GetComputerName(), "the server is told another name")
            Assert.AreEqual("Desk 7", SoldeLia.NearbyHelper.Nearby.LocalName, "nearby devices see another name")
        Finally
            MainWindowTests.Done(center)
        End Try
    End Sub

    <Test>
    Public Sub LinkedPhoneIsTrustedAndItsDeleteRemovesIt()
        Dim phone As New AirDevice("trust-1") With {.DeviceName = "Phone T", .ip = "127.0.0.1"}
        GetType(AirSocket).GetMethod("SendHello", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(AirSocket.Instance, {phone})
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Dim list As DataGridView = CType(OpenSettings(center, "btnTrust").Controls.Find("dgvTrustList", True)(0), DataGridView)
            Dim row As DataGridViewRow = list.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Phone T")
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {New DataGridViewCellEventArgs(0, row.Index)})
            list.ContextMenuStrip.Items("cmsDelete").PerformClick()
            Assert.IsFalse(list.Rows.Cast(Of DataGridViewRow)().Any(Function(r) CStr(r.Cells(0).Value) = "Phone T"), "the deleted phone is still listed")
            Assert.That(AirFileDB.GetInstance().TrustDevice, Has.No.Member("trust-1"))
        Finally
            MainWindowTests.Done(center)
        End Try
    End Sub

    <Test>
    Public Sub ReceiveFolderPickedInSettingsIsKeptAndShownAgain()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "receive-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim before As String = AirSetting.ReceiveFileFolder
        Dim center As SoldeLia.frmMsgCenter = MainWindowTests.OpenMain()
        Try
            Dim frm As SoldeLia.frmSettings = OpenSettings(center)
            frm.Controls.Find("txtFilePath", True)(0).Text = folder
            ' The folder dialog opens on the box's folder; its OK takes it.
            Dim tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                    If dlg Is Nothing Then Return
                                    tm.Dispose()
                                    dlg.AcceptButton.PerformClick()
                                End Sub
            tm.Start()
            CType(frm.Controls.Find("btnFilePath", True)(0), Button).PerformClick()
            Assert.AreEqual(folder, AirSetting.ReceiveFileFolder)
            frm.Close()
            Assert.AreEqual(folder, OpenSettings(center).Controls.Find("txtFilePath", True)(0).Text, "a new settings window does not show the folder")
        Finally
            AirSetting.ReceiveFileFolder = before
            MainWindowTests.Done(center)
            IO.Directory.Delete(folder)
        End Try
    End Sub

End Class
