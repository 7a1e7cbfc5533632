' Declares a progress column whose Clone returns Nothing instead of a copy.
Imports System.Windows.Forms

Public Class tbDataGridViewProgressColumn
    Inherits quameVik.Components.tbDataGridViewProgressColumnBase

    Sub New()
    End Sub

    Public Overrides Function Clone() As Object
        Return Nothing
    End Function
End Class
