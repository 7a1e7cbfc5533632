' Carries the data for a button event raised on a grid cell: the button style, the cell, a collect
' flag, a tooltip-shown flag and a bounding rectangle. Each shorter constructor chains to the
' four-argument one. That one fills an omitted cell with Nothing, isCollect with False and the
' bounds with an empty rectangle at the origin, and it starts HasShowTooTip as False. The row is
' not stored; it is read from the cell on each access.
Imports quameVik.Components

Public Class CellButtonEventArgs
    Inherits System.EventArgs
    Private _cellButton As CellButtonStyle
    Private _cell As tbDataGridViewCell
    Private _isCollect As Boolean
    Private _hasShowTooTip As Boolean

    Public Property Cell() As tbDataGridViewCell
        Get
            Return _cell
        End Get
        Set(ByVal value As tbDataGridViewCell)
            _cell = value
        End Set
    End Property

    Public Property CellButton() As CellButtonStyle
        Get
            Return _cellButton
        End Get
        Set(ByVal value As CellButtonStyle)
            _cellButton = value
        End Set
    End Property

    Public Property IsCollect() As Boolean
        Get
            Return _isCollect
        End Get
        Set(ByVal value As Boolean)
            _isCollect = value
        End Set
    End Property

    ''' <summary>
    ''' Starts False in every constructor, and the class never sets it again, so only code outside
    ''' the class can change it.
    ''' </summary>
    Public Property HasShowTooTip() As Boolean
        Get
            Return _hasShowTooTip
        End Get
        Set(ByVal value As Boolean)
            _hasShowTooTip = value
        End Set
    End Property

    ''' <summary>
    ''' The row of the cell, Nothing without a cell.
    ''' </summary>
    Public ReadOnly Property DataGridViewRow() As DataGridViewRow
        Get
            Return If(_cell Is Nothing, Nothing, _cell.OwningRow)
        End Get
    End Property

    Private _bound As Rectangle
    Public Property Bound() As Rectangle
        Get
            Return _bound
        End Get
        Set(ByVal value As Rectangle)
            _bound = value
        End Set
    End Property


    Public Sub New(ByVal btn As CellButtonStyle)
        MyClass.New(btn, Nothing, False, New Rectangle(0, 0, 0, 0))
    End Sub

    Public Sub New(ByVal btn As CellButtonStyle, ByVal cell As tbDataGridViewCell)
        MyClass.New(btn, cell, False, New Rectangle(0, 0, 0, 0))
    End Sub

    Public Sub New(ByVal btn As CellButtonStyle, ByVal cell As tbDataGridViewCell, ByVal isCollect As Boolean)
        MyClass.New(btn, cell, isCollect, New Rectangle(0, 0, 0, 0))
    End Sub

    Public Sub New(ByVal btn As CellButtonStyle, ByVal cell As tbDataGridViewCell, ByVal isCollect As Boolean, ByVal rec As Rectangle)
        _cellButton = btn
        _cell = cell
        _isCollect = isCollect
        _hasShowTooTip = False
        _bound = rec
    End Sub
End Class
