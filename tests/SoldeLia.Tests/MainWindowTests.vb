Imports quameVik.Android

''' <summary>
''' Job 3: after sign-in the main window shows the account with its devices, and follows the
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

End Class
