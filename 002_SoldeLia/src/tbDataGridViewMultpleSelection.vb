' A tbDataGridViewEx subclass whose mouse overrides only call the base, so it behaves exactly as
' tbDataGridViewEx, including button reporting on mouse up.
Imports quameVik.Components
Public Class tbDataGridViewMultpleSelection
    Inherits tbDataGridViewEx

    Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseDown(e)
    End Sub

    Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseClick(e)
    End Sub

    Protected Overrides Sub OnCellMouseUp(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseUp(e)
    End Sub
End Class
