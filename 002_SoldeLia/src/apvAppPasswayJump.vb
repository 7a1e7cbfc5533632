''' <summary>
''' The link of the nearby guides: opens the nearby help page (AirSetting.UrlNearbyGuide) in the
''' browser.
''' </summary>
Public NotInheritable Class apvAppPasswayJump

    Public Shared ReadOnly Property Instance As New apvAppPasswayJump()

    Private Sub New()
    End Sub

    Public Sub Jump()
        Dim url As String = AirSetting.UrlNearbyGuide
        If String.IsNullOrEmpty(url) Then Return
        Try
            Process.Start(url)
        Catch ex As ComponentModel.Win32Exception
        End Try
    End Sub

End Class
