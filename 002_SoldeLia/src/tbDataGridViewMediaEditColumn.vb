' A DataGridView column that hands a new tbDataGridViewEditCell to its base constructor as the
' cell template and starts 288 pixels wide, together with that edit cell type. The cell keeps
' protected inclusion, mouse-state and image-size fields for subclasses, and overrides the mouse
' and paint hooks with empty bodies.
Imports System.Windows.Forms


Imports quameVik.Components

Imports System.Drawing.Drawing2D
Public Class tbDataGridViewMediaEditColumn
    Inherits tbDataGridViewColumn

    Public Sub New()
        MyBase.New(New tbDataGridViewEditCell)

        ' The sum, 288, is the starting width in pixels.
        Width = 18 + 270
    End Sub

    Public Overrides Function Clone() As Object
        Return Nothing
    End Function

End Class


Public Class tbDataGridViewEditCell
    Inherits tbDataGridViewCell


    ''' <summary>
    ''' These three fields are protected, so subclasses of the edit cell can read and set them
    ''' directly.
    ''' </summary>
    Protected mInclude As Boolean

    Protected mMouseState As MouseStates

    Protected mImageSize As Size

    Public Sub New()

    End Sub

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing, and the setter discards its argument, so the cell reports no value type.
    ''' </summary>
    Public Overrides Property ValueType() As System.Type
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Type)
        End Set
    End Property

    ''' <summary>
    ''' Returns the default value of CellButtonStyle for every point, whatever the position.
    ''' </summary>
    Private Function GetButtonState(ByVal e As Point) As CellButtonStyle
        Return Nothing
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal rowIndex As Integer)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal elementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal [errorText] As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
    End Sub
End Class
