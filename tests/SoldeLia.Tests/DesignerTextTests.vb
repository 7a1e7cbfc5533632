''' <summary>
''' Windows whose designer texts are the language's keys show the English texts of Lang/en.lang once
''' they are loaded.
''' </summary>
<TestFixture>
Public Class DesignerTextTests

    <Test>
    Public Sub FriendsListShowsItsButtonsInEnglish()
        Using f As New SoldeLia.frmFriendListview(Nothing)
            f.Show()
            Application.DoEvents()
            Assert.AreEqual("Refresh", f.Controls.Find("btnRefresh", True)(0).Text)
            f.Close()
        End Using
    End Sub

    <Test>
    Public Sub NearbyReceivedFilesListShowsItsTitleAndButtonsInEnglish()
        Using f As New SoldeLia.frmNearbyTransferList()
            f.Show()
            Application.DoEvents()
            Assert.AreEqual("Received files", f.Controls.Find("lblTitle", True)(0).Text)
            Assert.AreEqual("Pause", f.Controls.Find("btnStop", True)(0).Text)
            f.Close()
        End Using
    End Sub

End Class
