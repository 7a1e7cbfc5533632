''' <summary>
''' The history window of the screen-sharing form: the session history window (frmPCHistory)
''' under the name that form uses.
''' </summary>
Public Class frmHistory
    Inherits frmPCHistory

    Public Sub New()
        MyBase.New()
    End Sub

End Class
