' A DataGridView column whose cells come from a tbDataGridViewCollectCell template, together with
' that cell type, which holds image, font, mouse and focus state and overrides painting and mouse
' handling. The column sets its template and a width of 42 pixels in its constructor, and the grid
' copies that template for each cell in the column. The cell's getters return fixed values and its
' Paint and mouse overrides have empty bodies, so the cell draws nothing itself and its fields are
' never updated.
Imports quameVik.Components

Imports System.Drawing.Drawing2D

Public Class tbDataGridViewCollectColumn
    Inherits tbDataGridViewColumn

    Public Sub New()
        CellTemplate = New tbDataGridViewCollectCell
        Width = 42
    End Sub

    ''' <summary>
    ''' Returns Nothing rather than a copy, so any caller cloning this column gets no column back.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Return Nothing
    End Function

End Class

Public Class tbDataGridViewCollectCell
    Inherits quameVik.Components.tbDataGridViewCell

    Private _tbInFavourite As Boolean

    Private mLogoTitle As String

    Private mTextFont As Font

    Private mImage As Image

    Private mImageState As ImageState

    Private mouseState As MouseStates
    Private focusState As MouseStates
    Private mineEnabled As Boolean

    Private inited As Boolean

    Private allowMHover As Boolean = False

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides Property ValueType() As System.Type
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Type)
        End Set
    End Property

    Property tbEnabled() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property


    Property tbText() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Reports True whatever value is passed to the setter, which discards it.
    ''' </summary>
    Property tbInFavourite() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal [errorText] As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As DataGridViewCellMouseEventArgs)
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As DataGridViewCellMouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
    End Sub

    ''' <summary>
    ''' Returns True for every point, so any caller treats each pointer position as inside the
    ''' image.
    ''' </summary>
    Private Function IsPointerInImage(ByVal e As Point) As Boolean
        Return True
    End Function

End Class
