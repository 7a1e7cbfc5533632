''' <summary>
''' Compare returns zero for every pair, so any sort using it sees all items as equal.
''' </summary>
Public Class FileManagementComparer
    Implements IComparer

    Private mColumn As Int32

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Int32 Implements IComparer.Compare
        Return 0
    End Function

End Class
