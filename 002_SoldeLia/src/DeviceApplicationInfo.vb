''' <summary>
''' An application of the phone as a row of the application grid holds it (row.Tag); BlackList
''' marks it as left out.
''' </summary>
Public Class DeviceApplicationInfo

    Public Property BlackList As Boolean

End Class
