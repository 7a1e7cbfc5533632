''' <summary>
''' Keeps whether the no-nearby-device guide is shown.
''' </summary>
Public NotInheritable Class NearbyDeviceManager

    Public Shared ReadOnly Property Instance As New NearbyDeviceManager()

    Private Sub New()
    End Sub

    Public Property GuideShown As Boolean

    Public Sub ShowGuide()
        GuideShown = True
    End Sub

    Public Sub HideGuide()
        GuideShown = False
    End Sub

End Class
