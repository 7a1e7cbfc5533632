''' <summary>
''' Tells that this PC started or stopped casting its screen, and under which code.
''' </summary>
Public Class CastingScreenEventArgs
    Inherits EventArgs

    Public Sub New(isCasting As Boolean, code As String)
        Me.IsCasting = isCasting
        Me.Code = code
    End Sub

    Public ReadOnly Property IsCasting As Boolean
    Public ReadOnly Property Code As String
End Class
