' Extends the base grid with four events, each raised through a public On method that always
' passes the grid itself as sender. The cell-button events carry a CellButtonEventArgs, and the
' collect events carry a row index. Mouse-up handling runs the base behaviour first, and command
' keys go to the base grid unchanged. The multiple-selection subclass keeps the base mouse-down
' and mouse-up handling. It overrides cell clicks without calling the base, so the inherited click
' handling never runs.
Imports quameVik.Components

''' <summary>
''' Command keys are passed to the base grid for processing.
''' </summary>
Public Class tbDataGridViewEx
    Inherits tbDataGridView
    Public Event CellButtonClick As EventHandler(Of CellButtonEventArgs)
    Public Event ShowToolTip As EventHandler(Of CellButtonEventArgs)
    Public Event ShowCollectToolTip(sender As Object, rowIndex As Integer, isShowTip As Boolean)
    Public Event CellCollectButtonClick(sender As Object, rowIndex As Integer)

    ''' <summary>
    ''' These are public so that code outside the grid can raise the events, while the grid stays
    ''' the sender.
    ''' </summary>
    Public Sub OnCellButtonClick(e As CellButtonEventArgs)
        RaiseEvent CellButtonClick(Me, e)
    End Sub
    Public Sub OnShowToolTip(e As CellButtonEventArgs)
        RaiseEvent ShowToolTip(Me, e)
    End Sub
    Public Sub OnShowCollectToolTip(rowIndex As Integer, isShowTip As Boolean)
        RaiseEvent ShowCollectToolTip(Me, rowIndex, isShowTip)
    End Sub
    Public Sub OnCollectCellButtonClick(rowIndex As Integer)
        RaiseEvent CellCollectButtonClick(Me, rowIndex)
    End Sub

    Protected Overrides Sub OnCellMouseUp(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseUp(e)
        ' The guards are checked in order: no current cell, then a button other than left, then a
        ' release in a column other than the current cell's, then image and button cells. Each
        ' guard exits only after the base handling has already run.
        If (Me.CurrentCell Is Nothing) Then Exit Sub
        If (e.Button <> MouseButtons.Left) OrElse (Me.CurrentCell.ColumnIndex <> e.ColumnIndex) Then Exit Sub
        If (TypeOf Me.CurrentCell Is tbDataGridViewImageCell AndAlso e.Button = MouseButtons.Left) OrElse (TypeOf Me.CurrentCell Is tbDataGridViewButtonCell AndAlso e.Button = MouseButtons.Left) Then Exit Sub
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class

Public Class tbDataGridViewMultpleSelection
    Inherits tbDataGridViewEx

    Protected Overrides Sub OnCellMouseDown(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseDown(e)

    End Sub

    Protected Overrides Sub OnCellMouseClick(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Protected Overrides Sub OnCellMouseUp(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseUp(e)
    End Sub
End Class
