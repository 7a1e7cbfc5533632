' Shows one page of emoji from a table group as a clickable grid. LoadGroup reads the group's
' codes into m_arrCode. DrawEmoji then renders them, centred, into a cached bitmap that is rebuilt
' on every resize, and OnPaint copies that bitmap to the screen. OnPaint also stores the margins
' that the click handler uses to turn a mouse position into a row and column, so hit testing
' relies on a paint having run. A click on a loaded cell raises EmojiSelected with the cell's
' index, and GetCodePoint maps that index back to its code point.
Imports System.Drawing.Drawing2D
Imports quameVik.Android

Public Class EmojiGroupControl
    Inherits Control

    Public Sub New(egtType As EmojiGroupType)
        MyBase.New

        LoadGroup(egtType)

        ' The cursor is a hand while the pointer is over the grid and an arrow again when it
        ' leaves.
        AddHandler Me.MouseEnter, AddressOf OnMe_MouseEnter
        AddHandler Me.MouseLeave, AddressOf Me.OnMe_MouseLeave
        AddHandler Me.Click, AddressOf Me.OnMe_Click
    End Sub

    Private m_egtType As EmojiGroupType
    Private m_bmpEmoji As Image
    Private m_iMarginX As Integer
    Private m_iMarginY As Integer
    Private m_szItem As Size
    Private m_iTotalCount As Integer
    Private m_arrCode As List(Of Integer)

    ''' <summary>
    ''' Carries the cell index, not the code point; subscribers pass it to GetCodePoint.
    ''' </summary>
    Public Event EmojiSelected As EventHandler(Of AirEventArgs(Of Integer))

    Public ReadOnly Property Type As EmojiGroupType
        Get
            Return Me.m_egtType
        End Get
    End Property


    Private Sub OnMe_MouseEnter(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub OnMe_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub OnMe_Click(sender As Object, e As EventArgs)
        Dim _pntMouse As Point
        ' MousePosition is in screen coordinates; converting it to client coordinates makes it
        ' match the margins, which are measured from the control's own origin.
        _pntMouse = Me.PointToClient(MousePosition)
        Me._OnMouseClick(_pntMouse.X, _pntMouse.Y)
    End Sub
    Private Sub _OnMouseClick(x As Integer, y As Integer)
        ' Row and column come from the margin and the item size with the gap between items. For
        ' example, with margin 10 and item height 36, y = 55 gives (55 - 10) \ 42 = row 1.
        Dim _iY = (y - Me.m_iMarginY) \ (Me.m_szItem.Height + EmojiConsts.MARGIN_BETWEEN_ITEM)
        Dim _iX = (x - Me.m_iMarginX) \ (Me.m_szItem.Width + EmojiConsts.MARGIN_BETWEEN_ITEM)

        ' Cells are numbered row by row, so with a hypothetical COUNT_PER_LINE of 8, row 1 column
        ' 2 is index 10.
        Dim _iSeleced = _iY * EmojiConsts.COUNT_PER_LINE + _iX
        ' Clicks past the last loaded emoji raise nothing.
        If _iSeleced < Me.m_iTotalCount Then
            RaiseEvent EmojiSelected(Me, New AirEventArgs(Of Integer)(_iSeleced))
        End If
    End Sub

    ''' <summary>
    ''' Shows the emoji of egtType: the code points of its group in the emoji table, at most one
    ''' page of COUNT_PER_LINE x MAX_LINE cells.
    ''' </summary>
    Public Sub LoadGroup(egtType As EmojiGroupType)
        Me.m_egtType = egtType
        Dim manager As New EmojiGroupManager()
        Dim group As EmojiGroup = manager.GetEmojiGroup(EmojiGroupManager.TableGroupOf(egtType))
        Me.m_arrCode = New List(Of Integer)()
        ' The item count is capped at one page, so a longer group shows only its first
        ' COUNT_PER_LINE * MAX_LINE items.
        For i As Integer = 0 To Math.Min(group.Count, EmojiConsts.COUNT_PER_LINE * EmojiConsts.MAX_LINE) - 1
            ' Each item is parsed as a decimal integer; a non-numeric item makes Integer.Parse
            ' throw.
            Me.m_arrCode.Add(Integer.Parse(group(i)))
        Next
        ' The cell size must be set before DrawEmoji, because both its layout and its font size
        ' come from it.
        Me.m_szItem = New Size(26, 26)
        Me.m_iTotalCount = Me.m_arrCode.Count
        Me.DrawEmoji()
    End Sub

    ''' <summary>
    ''' The code point shown in cell inIndex.
    ''' </summary>
    Public Function GetCodePoint(inIndex As Integer) As Integer
        Return Me.m_arrCode(inIndex)
    End Function

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        ' A resize rebuilds the bitmap at the new size, so the grid stays centred.
        Me.DrawEmoji()
    End Sub

    ''' <summary>
    ''' Draws the page into m_bmpEmoji, each emoji in the cell where a click finds it.
    ''' </summary>
    Private Sub DrawEmoji()
        ' A bitmap cannot be created with a zero dimension. A resize raised before LoadGroup has
        ' filled m_arrCode also lands here, so both cases just return.
        If Me.m_arrCode Is Nothing OrElse Me.ClientSize.Width <= 0 OrElse Me.ClientSize.Height <= 0 Then Return
        ' The grid width is COUNT_PER_LINE cells plus the gaps between them, and half the
        ' remaining space becomes the margin. With hypothetical values of gap 4 and 8 per line, a
        ' width of 300 gives (300 - 240 + 4) >> 1 = 32.
        Dim iMarginX As Integer = (Me.ClientSize.Width - ((Me.m_szItem.Width + EmojiConsts.MARGIN_BETWEEN_ITEM) * EmojiConsts.COUNT_PER_LINE) + EmojiConsts.MARGIN_BETWEEN_ITEM) >> 1
        Dim iMarginY As Integer = (Me.ClientSize.Height - ((Me.m_szItem.Height + EmojiConsts.MARGIN_BETWEEN_ITEM) * EmojiConsts.MAX_LINE) + EmojiConsts.MARGIN_BETWEEN_ITEM) >> 1
        Dim bmp As New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height)
        ' The glyph height is 60% of the cell height, in pixels.
        Using g As Graphics = Graphics.FromImage(bmp), fnt As New Font(Me.Font.FontFamily, Me.m_szItem.Height * 0.6F, GraphicsUnit.Pixel),
              sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            For i As Integer = 0 To Me.m_iTotalCount - 1
                ' A code point of zero or less leaves its cell blank but still holds its index.
                If Me.m_arrCode(i) <= 0 Then Continue For
                Dim rect As New Rectangle(iMarginX + (i Mod EmojiConsts.COUNT_PER_LINE) * (Me.m_szItem.Width + EmojiConsts.MARGIN_BETWEEN_ITEM),
                                          iMarginY + (i \ EmojiConsts.COUNT_PER_LINE) * (Me.m_szItem.Height + EmojiConsts.MARGIN_BETWEEN_ITEM),
                                          Me.m_szItem.Width, Me.m_szItem.Height)
                g.DrawString(Char.ConvertFromUtf32(Me.m_arrCode(i)), fnt, Brushes.Black, rect, sf)
            Next
        End Using
        ' The old bitmap is released only after the new one is complete, so OnPaint always has one
        ' to draw.
        If Me.m_bmpEmoji IsNot Nothing Then Me.m_bmpEmoji.Dispose()
        Me.m_bmpEmoji = bmp
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' This uses the same formula as DrawEmoji, so the click hit test lines up with the drawn
        ' cells.
        Me.m_iMarginX = (Me.ClientSize.Width - ((Me.m_szItem.Width + EmojiConsts.MARGIN_BETWEEN_ITEM) * EmojiConsts.COUNT_PER_LINE) + EmojiConsts.MARGIN_BETWEEN_ITEM) >> 1
        Me.m_iMarginY = (Me.ClientSize.Height - ((Me.m_szItem.Height + EmojiConsts.MARGIN_BETWEEN_ITEM) * EmojiConsts.MAX_LINE) + EmojiConsts.MARGIN_BETWEEN_ITEM) >> 1

        e.Graphics.Clear(Me.BackColor)

        If Me.m_bmpEmoji IsNot Nothing Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            e.Graphics.InterpolationMode = InterpolationMode.High
            e.Graphics.DrawImage(Me.m_bmpEmoji, 0, 0, Me.m_bmpEmoji.Width, Me.m_bmpEmoji.Height)
        End If

    End Sub

End Class
