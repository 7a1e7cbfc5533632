''' <summary>
''' Flat record of one user action in which every property is a String, including the time, the
''' succeed flag and the version. It holds device, PC device, user and business IDs, phone and
''' serial numbers, models, data type, value and error text. The version property has no setter, so
''' only code inside the class can assign it.
''' </summary>
Public Class AirOperateActionInfo
    Public Property fromtype As String
    Public Property deviceid As String
    Public Property sourceModel As String
    Public Property model As String
    Public Property dataType As String
    Public Property operateTime As String
    Public Property PhoneNumber As String
    Public Property SerialNumber As String
    Public Property modelIndex As String
    Public Property searchKey As String
    Public Property businessId As String
    Public Property userId As String
    Public ReadOnly Property version As String
    Public Property succeed As String
    Public Property errormessage As String
    Public Property pcDeviceId As String
    Public Property value As String

End Class
