''' <summary>
''' Job 9, screen mirroring: the quality switch preselects the mirror's present quality and gives
''' back the one the user picks.
''' </summary>
<TestFixture>
Public Class MirrorTests

    <Test>
    Public Sub QualitySwitchGivesThePickedQuality()
        Using f As New SoldeLia.frmAirMirrorSwitchQuality(ScreenshotDefinition.Itself,
                ScreenshotDefinition.Compress, ScreenshotDefinition.Itself, ScreenshotDefinition.HD)
            f.Show()
            Application.DoEvents()
            Assert.IsTrue(CType(f.Controls.Find("rdoSD", True)(0), RadioButton).Checked, "the present quality is not preselected")
            Assert.AreEqual(ScreenshotDefinition.Itself, f.Quality)

            CType(f.Controls.Find("rdoLD", True)(0), RadioButton).PerformClick()
            Assert.AreEqual(ScreenshotDefinition.Compress, f.Quality)
            f.Close()
        End Using
    End Sub

End Class
