' Implements the non-generic IComparer for sorting list view items, storing a column index that
' defaults to 0 when the constructor gets none.
Imports System.Collections
Imports System.Windows.Forms

Class ListViewItemSizeComparer
    Implements IComparer
    Private col As Integer

    Public Sub New()
        col = 0
    End Sub 'New

    Public Sub New(ByVal column As Integer)
        col = column
    End Sub 'New

    Public Function Compare(ByVal x As [Object], ByVal y As [Object]) As Integer Implements IComparer.Compare
        Return 0
    End Function 'Compare
End Class
