''' <summary>
''' Whether a data transfer with the phone is running, so that a second one waits.
''' </summary>
Public NotInheritable Class DataTransferManager

    Private Sub New()
    End Sub

    Public Shared Property CurrentDataTransferring As Boolean

End Class
