' A text-box column whose shadowing CellTemplate property, typed as tbDataGridViewTextBoxCellEx,
' returns Nothing and discards assignments, while a base-typed reference still reaches the base
' CellTemplate.
Imports quameVik.Components

Public Class tbDataGridViewTextBoxColumnEx
    Inherits quameVik.Components.tbDataGridViewTextBoxColumn

    Public Shadows Property CellTemplate() As tbDataGridViewTextBoxCellEx
        Get
            Return Nothing
        End Get
        Set(ByVal value As tbDataGridViewTextBoxCellEx)
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Overrides Function Clone() As Object
        Return Nothing
    End Function

End Class
