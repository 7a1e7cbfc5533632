' Sorts AirDeviceIndexItem objects by SerialNum, largest first, through the non-generic IComparer
' interface.
Imports quameVik.Components
Imports quameVik.Device
Imports quameVik.Android


Public Class AirDeviceComparer
    Implements IComparer

    Private nType As Integer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim newItem As AirDeviceIndexItem = x
        Dim oldItem As AirDeviceIndexItem = y

        ' The larger serial comes first: serials 9 and 4 give -1, so 9 sorts ahead, and equal
        ' serials give 0.
        If newItem.SerialNum > oldItem.SerialNum Then
            Return -1
        ElseIf newItem.SerialNum < oldItem.SerialNum Then
            Return 1
        End If

        Return 0
    End Function

End Class
