' Extends tbDataGridView with events for cell buttons, tooltips, collect buttons and text actions,
' each raised through a public On method that other code calls. On mouse up, a pressed DownButton
' on the current tbDataGridViewTextBoxCellEx is reported through CellButtonClick and then cleared.
' The grid also consumes Enter and can remove selected rows.
Imports quameVik.Components

Public Class tbDataGridViewEx
    Inherits tbDataGridView

    Public Event CellButtonClick As EventHandler(Of CellButtonEventArgs)
    Public Event ShowToolTip As EventHandler(Of CellButtonEventArgs)
    ''' <summary>
    ''' These two events use custom signatures without a sender, so handlers receive only the row
    ''' index and flag.
    ''' </summary>
    Public Event ShowCollectToolTip(ByVal rowIndex As Integer, ByVal isShowTip As Boolean)
    Public Event CellCollectButtonClick(ByVal rowIndex As Integer)
    Public Event TextActionClick As EventHandler(Of CellButtonEventArgs)
    Public Event BtnHandleClick As EventHandler(Of CellButtonEventArgs)

    Public Sub OnTextActionClick(e As CellButtonEventArgs)
        RaiseEvent TextActionClick(Me, e)
    End Sub

    Public Sub OnBtnHandleClick(e As CellButtonEventArgs)
        RaiseEvent BtnHandleClick(Me, e)
    End Sub

    Public Sub OnCellButtonClick(e As CellButtonEventArgs)
        RaiseEvent CellButtonClick(Me, e)
    End Sub

    Public Sub OnShowToolTip(e As CellButtonEventArgs)
        RaiseEvent ShowToolTip(Me, e)
    End Sub

    Public Sub OnShowCollectToolTip(rowIndex As Integer, isShowTip As Boolean)
        RaiseEvent ShowCollectToolTip(rowIndex, isShowTip)
    End Sub

    Public Sub OnCollectCellButtonClick(rowIndex As Integer)
        RaiseEvent CellCollectButtonClick(rowIndex)
    End Sub

    Protected Overrides Sub OnCellMouseUp(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseUp(e)
        ' Reads CurrentCell rather than the cell in e, so the report concerns the current cell.
        Dim cellButtonCell As tbDataGridViewTextBoxCellEx = TryCast(Me.CurrentCell, tbDataGridViewTextBoxCellEx)
        If cellButtonCell Is Nothing Then
            Return
        End If

        If cellButtonCell.DownButton = CellButtonStyle.None Then
            Return
        End If
        Dim evt = New CellButtonEventArgs(cellButtonCell.DownButton, cellButtonCell)
        OnCellButtonClick(evt)
        ' Cleared after raising, so handlers still see the button, and a later release without a
        ' new press reports nothing.
        cellButtonCell.DownButton = CellButtonStyle.None

    End Sub

    ''' <summary>
    ''' Removes the selected rows from the grid.
    ''' </summary>
    Public Sub DeleteSelectRow()
        ' The snapshot from ToList keeps removals from disturbing SelectedRows during iteration;
        ' the uncommitted new row is skipped because DataGridView refuses to remove it.
        For Each row As DataGridViewRow In Me.SelectedRows.Cast(Of DataGridViewRow)().ToList()
            If Not row.IsNewRow Then Me.Rows.Remove(row)
        Next
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean

        ' Tests the raw key code in WParam, not keyData, so Enter is consumed whatever modifiers
        ' are held.
        If msg.WParam.ToInt32() = CInt(Keys.Enter) Then
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
