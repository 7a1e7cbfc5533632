''' <summary>
''' Holds one emoji group: setting Code splits a comma-separated string into items, which are then
''' counted and read by index; Code must be set before either is read.
''' </summary>
Public Class EmojiGroup

    Public Property Type As EmojiGroupType
    Private m_items As String()

    Public WriteOnly Property Code As String
        Set(value As String)
            Me.m_items = value.Split(","c)
        End Set
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Me.m_items.Length
        End Get
    End Property

    Public Default ReadOnly Property Items(i As Integer) As String
        Get
            Return Me.m_items(i)
        End Get
    End Property


End Class
