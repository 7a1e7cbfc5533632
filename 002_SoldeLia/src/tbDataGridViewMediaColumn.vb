' A DataGridView column that uses a tbDataGridViewMediaCell as its cell template and starts 150
' pixels wide.
Imports quameVik.Components

Imports System.Drawing.Drawing2D

Public Class tbDataGridViewMediaColumn
    Inherits tbDataGridViewColumn

    Public Sub New()
        CellTemplate = New tbDataGridViewMediaCell
        Width = 150
    End Sub

    Public Overrides Function Clone() As Object
        Return Nothing
    End Function

End Class
