''' <summary>
''' The link of the nearby guides: opens the nearby help page (AirSetting.UrlNearbyGuide) in the
''' browser.
''' </summary>
Public NotInheritable Class apvAppPasswayJump

    Public Shared ReadOnly Property Instance As New apvAppPasswayJump()

    Private Sub New()
    End Sub

    Public Sub Jump()
        WebHelper.OpenUrlByBrowser(AirSetting.UrlNearbyGuide)
    End Sub

End Class
