' Orders list items; Compare returns 0 for every pair, so all items rank equal.
Imports quameVik.Android
Imports BrightIdeasSoftware

Public Class NeibourDeviceListItemComparer
    Implements IComparer
    Dim mintLastIndex As Integer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return 0
    End Function

End Class
