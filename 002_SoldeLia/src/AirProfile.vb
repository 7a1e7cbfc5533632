''' <summary>
''' What the device windows keep between openings while the program runs: the names of the
''' devices last listed, by USB key.
''' </summary>
Public NotInheritable Class AirProfile

    Private Sub New()
    End Sub

    Public Shared Property DeviceItems As New Dictionary(Of String, String)

End Class
