''' <summary>
''' Job 5, file transfer: the file-exists dialog records the user's choice (replace is OK, keep
''' both is Retry, do not copy is Ignore, skip is No, cancel is Cancel), and offers no replace
''' where overwriting is not allowed.
''' </summary>
<TestFixture>
Public Class FileTransferTests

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
            Assert.IsFalse(f.Controls.Find("btnCopyAndReplace", True)(0).Visible, "replace is offered where overwriting is not allowed")
            Assert.IsTrue(f.Controls.Find("btnCopyNew", True)(0).Visible)
            f.Close()
        End Using
    End Sub

End Class
