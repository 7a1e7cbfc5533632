' Implements a non-generic IComparer that stores a column index set by the second constructor.
' Compare receives two untyped items.
Imports SoldeLia
Imports System.Drawing.Imaging

Namespace Global.fGSsvXiX0xBGsJpnen
Class ItemComparer
    Implements IComparer

    Private m_nColumn As Integer

    Sub New()

    End Sub

    Sub New(column As Integer)

        m_nColumn = column

    End Sub

    Function Compare(ByVal x, y) As Integer Implements IComparer.Compare

    End Function
End Class
End Namespace
