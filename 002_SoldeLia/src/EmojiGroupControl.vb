Imports System.Drawing.Drawing2D
Imports quameVik.Android

Public Class EmojiGroupControl
    Inherits Control

    Public Sub New(egtType As EmojiGroupType)
        MyBase.New

        m_egtType = egtType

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

    Public Event EmojiSelected As EventHandler(Of AirEventArgs(Of Integer))

    Public ReadOnly Property Type As EmojiGroupType
        Get
            Return Me.m_egtType
        End Get
    End Property


    Private Sub OnMe_MouseEnter(sender As Object, e As MouseEventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub OnMe_MouseLeave(sender As Object, e As MouseEventArgs)
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub OnMe_Click(sender As Object, e As EventArgs)
        Dim _pntMouse As Point
        ' Click supplies no coordinates, so the current cursor position is read and converted to
        ' client coordinates.
        _pntMouse = Me.PointToClient(MousePosition)
        Me._OnMouseClick(_pntMouse.X, _pntMouse.Y)
    End Sub
    Private Sub _OnMouseClick(x As Integer, y As Integer)
        ' Row and column come from the margin and the item size. For example, with margin 10 and
        ' item height 32, y = 55 gives (55 - 10) \ 42 = row 1.
        Dim _iY = (y - Me.m_iMarginY) \ (Me.m_szItem.Height + Me.m_iMarginY)
        Dim _iX = (x - Me.m_iMarginX) \ (Me.m_szItem.Width + Me.m_iMarginX)

        ' Cells are numbered row by row. An index at or beyond m_iTotalCount raises no event.
        Dim _iSeleced = _iY * EmojiConsts.COUNT_PER_LINE + _iX
        If _iSeleced < Me.m_iTotalCount Then
            RaiseEvent EmojiSelected(Me, New AirEventArgs(Of Integer)(_iSeleced))
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' Centres the grid: half of (client width - (item + gap) * columns + gap). The margins are
        ' only set here, so clicks before the first paint use zero margins.
        Me.m_iMarginX = (Me.ClientSize.Width - ((Me.m_szItem.Width + EmojiConsts.MARGIN_BETWEEN_ITEM) * EmojiConsts.COUNT_PER_LINE) + EmojiConsts.MARGIN_BETWEEN_ITEM) >> 1
        Me.m_iMarginY = (Me.ClientSize.Height - ((Me.m_szItem.Height + EmojiConsts.MARGIN_BETWEEN_ITEM) * EmojiConsts.MAX_LINE) + EmojiConsts.MARGIN_BETWEEN_ITEM) >> 1

        e.Graphics.Clear(Me.BackColor)

        If Me.m_bmpEmoji IsNot Nothing Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            e.Graphics.InterpolationMode = InterpolationMode.High
            ' Draws the image at the origin at its own size, not scaled to the client area.
            e.Graphics.DrawImage(Me.m_bmpEmoji, 0, 0, Me.m_bmpEmoji.Width, Me.m_bmpEmoji.Height)
        End If

    End Sub

End Class
