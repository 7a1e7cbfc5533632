' Grid row that paints like its base row and then draws its device's VNCOnWindowIcon at x 17,
' vertically centred in the row.
Imports quameVik.Components
Imports quameVik.Components.Ios
Imports quameVik.Android
Public Class tbDataGridViewVNCRow
    Inherits tbDataGridViewRow

    Public Property Device As AirDevice

    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, rowBounds As Rectangle, rowIndex As Integer, rowState As DataGridViewElementStates, isFirstDisplayedRow As Boolean, isLastVisibleRow As Boolean)
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)

        ' Device must be set before the row paints. For example, a row top of 40, row height 30
        ' and icon height 16 give 40 + 15 - 8 = 47.
        graphics.DrawImage(Device.VNCOnWindowIcon, 17, rowBounds.Top + rowBounds.Height \ 2 - Device.VNCOnWindowIcon.Height \ 2)

    End Sub


End Class
