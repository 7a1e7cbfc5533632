Imports System.Runtime.InteropServices

''' <summary>
''' 菜单栏.
''' </summary>
''' <remarks></remarks>
Public Class tbAirMirrorContextMenuStrip
    Inherits ContextMenuStrip

    ''' <summary>
    ''' 功能列
    ''' </summary>
    ''' <remarks></remarks>
    Dim itemList As List(Of FunctionRow)

    ''' <summary>
    ''' The item's width.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intItemWidth As Integer = 288 * 96 \ 240

    ''' <summary>
    ''' The item's height.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intItemHeight As Integer = 32 * 96 \ 240

    ''' <summary>
    ''' The item's padding for vertical edge.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intEdge As Integer = 11 * 96 \ 240

    ''' <summary>
    ''' The left icon.
    ''' </summary>
    ''' <remarks></remarks>
    Dim imgLeftPadding As Image = My.Resources.ResourceSharp240.ic_mirror_selection_mirror
    ''' <summary>
    ''' The right padding.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intRightPadding As Integer = 29 * 96 \ 240

    ''' <summary>
    ''' 11 * 96 \ 240 is 4 by integer division.
    ''' </summary>
    Dim Font As Font = New Font("Segoe UI", 11 * 96 \ 240)
    Dim colTextColor As Color = Color.White
    Dim clHilited As Color = ColorTranslator.FromHtml("#505050")
    Dim imgRightSide As Image = My.Resources.ResourceSharp240.bg_rows_mirror_choice_20x13

    ''' <summary>
    ''' The left padding.
    ''' </summary>
    ''' <remarks></remarks>
    Dim intLeftPadding As Integer


    ''' <summary>
    ''' Initailizes the new instance of the tbAirMirrorContextMenuStrip class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        itemList = New List(Of FunctionRow)

    End Sub

    ''' <summary>
    ''' Suppresses the default background painting.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Suppresses the default grip painting.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaintGrip(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Draws the rows.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Rows start below a top edge of 11 * 96 \ 240 = 4 pixels and are drawn in the order
        ' AddRow received them.
        Dim intY As Integer = intEdge
        For Each row As FunctionRow In itemList

            Dim g As Graphics = e.Graphics
            Dim rtItem As Rectangle

            'Paint hovered item
            If row.RowHover Then
                ' The hovered rectangle starts one pixel lower and is what gets stored in
                ' RowRectangle, so while a row is hovered, OnMouseMove hit-tests against the
                ' smaller area.
                rtItem = New Rectangle(New Point(0, intY + 1), New Size(intItemWidth, intItemHeight - 1))
                Using brHilited As New SolidBrush(clHilited)
                    g.FillRectangle(brHilited, rtItem)
                End Using
            Else
                rtItem = New Rectangle(New Point(0, intY), New Size(intItemWidth, intItemHeight))
            End If
            ' RowRectangle is only written here, so a row has no hit area until the first paint.
            row.RowRectangle = rtItem

            ' intLeftPadding is only declared in this class and stays 0, so the title starts at
            ' the icon's width.
            Dim intX As Integer = intLeftPadding

            ' The icon is drawn at x = 6 * 96 \ 240 = 2.
            g.DrawImage(imgLeftPadding, New Point(6 * 96 \ 240, intY + 7 * 96 \ 240))

            intX += imgLeftPadding.Width

            'Draw title
            TextRenderer.DrawText(e.Graphics, row.RowName, Font, New Point(intX, intY + 7 * 96 \ 240), colTextColor, TextFormatFlags.NoPadding Or TextFormatFlags.Top Or TextFormatFlags.NoClipping Or TextFormatFlags.SingleLine)


            'Draw status
            g.DrawImage(imgRightSide, Me.Width - intRightPadding, intY + 11 * 96 \ 240)

            'Draw Line
            Dim imgBorderColorBack As Image = My.Resources.ResourceSharp240.bg_rows_mirror_choice_divide_45x1
            g.DrawImage(imgBorderColorBack, New Point(0, intY + intItemHeight))

            intY += intItemHeight
        Next
    End Sub

    ''' <summary>
    ''' Updates the hovered row.
    ''' </summary>
    ''' <param name="mea"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnMouseMove(ByVal mea As System.Windows.Forms.MouseEventArgs)
        Dim intY As Integer = intEdge
        For Each row As FunctionRow In itemList
            If row.RowRectangle.Contains(mea.Location) Then
                ' Invalidates only when the hover state changes, not on every mouse move.
                If Not row.RowHover Then
                    row.RowHover = True
                    Me.Invalidate()
                End If
            Else
                If row.RowHover Then
                    row.RowHover = False
                    Me.Invalidate()
                End If
            End If
            intY += intItemHeight
        Next

    End Sub

    ''' <summary>
    ''' Identify which item clicked.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intY As Integer = intEdge
        For Each row As FunctionRow In CType(Me.itemList, IEnumerable)
            If row.RowHover Then
                Exit For
            End If
            intY += intItemHeight
        Next
    End Sub

    ''' <summary>
    ''' Add Row.
    ''' </summary>
    ''' <param name="row"><c>row</c> row </param>
    ''' <remarks></remarks>
    Public Sub AddRow(row As FunctionRow)
        ' Rows are not checked for duplicates, so the same row added twice is painted twice.
        Me.itemList.Add(row)
        MyBase.Height = intItemHeight * Me.itemList.Count + intEdge * 2
    End Sub

End Class
