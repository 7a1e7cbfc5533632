Imports SoldeLia

''' <summary>
''' Job 6, nearby devices: the nearby list finds another copy of the program on this machine
''' (the nearby address defaults to 127.0.0.1), and a copy that stops is forgotten.
''' </summary>
<TestFixture>
Public Class NearbyTests

    <Test>
    Public Sub NearbyListFindsAnotherCopyAndForgetsItWhenItStops()
        Dim form As New frmNearbyDeviceListview(New quameVik.Android.AirUser())
        Dim other As New AirNearbyDevices() With {.LocalName = "Other PC"}
        Try
            form.Show()
            Application.DoEvents()
            Assert.IsTrue(NearbyHelper.Nearby.IsRunning, "opening the list starts the discovery")
            Assert.IsTrue(other.Start())
            Dim list As ListView = FindList(form)
            Assert.IsTrue(WaitFor(Function() list.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = "Other PC")),
                          "the other copy is not listed")
            Assert.IsTrue(WaitFor(Function() other.Devices.Any(Function(d) d.ID = NearbyHelper.Nearby.LocalID)),
                          "the other copy did not hear this one")

            other.Stop()
            Assert.IsTrue(WaitFor(Function() Not NearbyHelper.Devices.Any(Function(d) d.ID = other.LocalID)),
                          "a copy that said goodbye is still known")
        Finally
            other.Stop()
            form.Close()
            NearbyHelper.Nearby.Stop()
        End Try
    End Sub

    Private Shared Function FindList(parent As Control) As ListView
        For Each c As Control In parent.Controls
            If TypeOf c Is ListView Then Return CType(c, ListView)
            Dim inner As ListView = FindList(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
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
