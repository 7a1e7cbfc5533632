''' <summary>
''' The language texts: a window shows the texts of the English language file that ships beside the
''' program (Lang/en.lang), not the bare keys that it reads them under.
''' </summary>
<TestFixture>
Public Class LanguageTests

    <Test>
    Public Sub FileExistsWindowShowsTheShippedTexts()
        Using f As New SoldeLia.frmFileExist(Nothing, True)
            f.Show()
            Application.DoEvents()
            Assert.AreEqual("Replace the file", f.Controls.Find("btnCopyAndReplace", True)(0).Text)
            f.Close()
        End Using
    End Sub

End Class
