' A text-box cell that carries per-cell display flags, an optional image and a CrakedInfo value,
' together with the DownButton state that tbDataGridViewEx reads on mouse up and then resets to
' None. Painting, cloning, mouse handling and button hit testing are overridden here in place of
' the base cell's versions.
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports System.Windows.Forms.VisualStyles

Public Class tbDataGridViewTextBoxCellEx
    Inherits tbDataGridViewTextBoxCell
    ''' <summary>
    ''' A new cell starts with all three flags True and with no image and no CrakedInfo until they
    ''' are assigned.
    ''' </summary>
    Public Property tbShowIconInfo As Boolean = True
    Public Property tbIconTranslucent As Boolean = True
    Public Property tbHasDelete As Boolean = True
    Public Property tbButtonImgFirst As Image = Nothing
    Public Property CrackedInfo As CrakedInfo = Nothing
    ''' <summary>
    ''' The cell button pressed and not yet released; tbDataGridViewEx reports it on mouse up.
    ''' </summary>
    Public Property DownButton As CellButtonStyle = CellButtonStyle.None

    Protected Overrides Sub Paint(g As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer, elementState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String, cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
    End Sub

    Public Overrides Function Clone() As Object
        Return Nothing
    End Function

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseUp(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseMove(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseLeave(rowIndex As Integer)
    End Sub

    Private Function HitTestButton(ByVal location As Point) As CellButtonStyle
        Return Nothing
    End Function
End Class
