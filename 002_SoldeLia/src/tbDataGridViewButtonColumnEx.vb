''' <summary>
''' Grid button column that holds its own button text and a flag for showing that text on its
''' buttons. It copies both onto clones and exposes its cell template as the matching button cell
''' type.
''' </summary>
Public Class tbDataGridViewButtonColumnEx
    Inherits quameVik.Components.tbDataGridViewColumn
    Public Overrides Function Clone() As Object
        Dim result As Object
        ' The two properties declared in this class are set on the clone after the base copy.
        Dim dataGridViewButtonColumn As tbDataGridViewButtonColumnEx = CType(MyBase.Clone(), tbDataGridViewButtonColumnEx)
        dataGridViewButtonColumn.Text = Me.Text
        dataGridViewButtonColumn.UseColumnTextForButtonValue = Me.UseColumnTextForButtonValue
        result = dataGridViewButtonColumn
        Return result
    End Function

    ''' <summary>
    ''' The text of the column's buttons, shown when UseColumnTextForButtonValue is set.
    ''' </summary>
    Public Property Text As String

    Public Property UseColumnTextForButtonValue As Boolean

    Public Shadows Property CellTemplate() As tbDataGridViewButtonCellEx
        Get
            ' CType throws if the base template holds some other cell type.
            Return CType(MyBase.CellTemplate, tbDataGridViewButtonCellEx)
        End Get
        Set(value As tbDataGridViewButtonCellEx)
            MyBase.CellTemplate = value
        End Set
    End Property
End Class
