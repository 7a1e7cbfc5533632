' A grid button cell that does not fill in its own content. Releasing the mouse on the button with
' index 1 marks the row's tagged application as blacklisted and sets the image height of the
' button in column 3 to 2.
Imports System.Windows.Forms
Imports quameVik.Components
Imports quameVik.Android

Public Class tbDataGridViewButtonCellEx
    Inherits quameVik.Components.tbDataGridViewButtonCell

    Public Sub New()
        Me.AutoSetCellContent = False
    End Sub


    Public Overrides Function Clone() As Object
        ' Returns a copy of this cell, keeping its configured state.
        Return MyBase.Clone()
    End Function


    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' DirectCast throws if Info is not a tbCellButtonInfo, and the same holds for the row Tag
        ' and for cell 3 below.
        If (DirectCast(Me.Info, tbCellButtonInfo).Index = 1) Then
            ' Only the first row whose Index equals this cell's RowIndex is changed.
            For Each row As DataGridViewRow In Me.DataGridView.Rows
                If row.Index = Me.RowIndex Then
                    DirectCast(row.Tag, DeviceApplicationInfo).BlackList = True
                    DirectCast(DirectCast(row.Cells(3), tbDataGridViewButtonCell).Info, tbCellButtonInfo).ImageHeight = 2
                    Exit For
                End If
            Next
        End If

    End Sub

End Class
