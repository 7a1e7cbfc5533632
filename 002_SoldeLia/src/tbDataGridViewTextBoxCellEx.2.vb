' Defines a text-box cell that carries three display flags, a button image and its own CrakedInfo
' instance. Painting and the mouse handlers are overridden without calling the base, so the cell
' draws nothing and does no base mouse processing. Cloning goes through the base Clone, and the
' result is cast back to this type.
Imports System.Runtime.CompilerServices
Imports quameVik.Components

Public Class tbDataGridViewTextBoxCellEx
    Inherits tbDataGridViewTextBoxCell

    Public Property tbShowIconInfo As Boolean = True

    Public Property tbIconTranslucent As Boolean = True

    Public Property tbHasDelete As Boolean = True

    Public Property tbButtonImgFirst As Image

    ''' <summary>
    ''' The auto-property initializer gives every new cell a separate instance.
    ''' </summary>
    Public Property CrackedInfo As New quameVik.CoreFoundation.CrakedInfo

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics,
        ByVal clipBounds As System.Drawing.Rectangle,
        ByVal cellBounds As System.Drawing.Rectangle,
        ByVal rowIndex As Integer,
        ByVal elementState As System.Windows.Forms.DataGridViewElementStates,
        ByVal value As Object, ByVal formattedValue As Object,
        ByVal errorText As String,
        ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle,
        ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle,
        ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

    End Sub
    Public Overrides Function Clone() As Object
        ' Nothing here sets the tb properties or CrackedInfo, so the copy holds only what the base
        ' Clone copies. The DirectCast succeeds because the base Clone creates an instance of the
        ' runtime type.
        Dim dataGridViewCell As tbDataGridViewTextBoxCellEx = DirectCast(MyBase.Clone(), tbDataGridViewTextBoxCellEx)
        Return dataGridViewCell
    End Function

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Protected Overrides Sub OnMouseUp(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Protected Overrides Sub OnMouseMove(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Protected Overrides Sub OnMouseLeave(rowIndex As Integer)

    End Sub

    Private Function GetCellButton(ByVal pos As Point) As CellButtonStyle
        Return Nothing
    End Function
End Class
