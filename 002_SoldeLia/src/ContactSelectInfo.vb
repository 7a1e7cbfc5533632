''' <summary>
''' A contact picked as a recipient: the name shown and the phone number.
''' </summary>
Public Class ContactSelectInfo

    Public Property DisplayName As String

    Public Property Number As String

End Class
