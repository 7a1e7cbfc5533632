''' <summary>
''' Holds one menu row's label, the rectangle it was last painted in and a hover flag, all as plain
''' get/set properties. It also has a RowClick event, which only OnRowClick raises, passing the row
''' itself as sender. The owning menu writes the rectangle while painting and compares it with the
''' mouse position to set the hover flag.
''' </summary>
Public Class FunctionRow
    Dim strRowName As String
    Dim rtRowRectangle As Rectangle
    Dim blnRowHover As Boolean

    Public Sub New()

    End Sub

    Public Property RowName As String
        Get
            Return strRowName
        End Get
        Set(ByVal value As String)
            strRowName = value
        End Set
    End Property

    Public Property RowRectangle As Rectangle
        Get
            Return rtRowRectangle
        End Get
        Set(ByVal value As Rectangle)
            rtRowRectangle = value
        End Set
    End Property
    Public Property RowHover As Boolean
        Get
            Return blnRowHover
        End Get
        Set(ByVal value As Boolean)
            blnRowHover = value
        End Set
    End Property

    ''' <summary>
    ''' Row被点击时发生
    ''' </summary>
    ''' <remarks></remarks>
    Public Event RowClick As EventHandler

    ''' <summary>
    ''' Row被点击时被调用
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnRowClick()
        RaiseEvent RowClick(Me, New EventArgs())
    End Sub

End Class
