''' <summary>
''' The grid of an emoji page: items per line, lines per page and the gap between items (pixels).
''' </summary>
Public NotInheritable Class EmojiConsts

    Private Sub New()
    End Sub

    Public Const COUNT_PER_LINE As Integer = 8
    Public Const MAX_LINE As Integer = 6
    Public Const MARGIN_BETWEEN_ITEM As Integer = 6

End Class
