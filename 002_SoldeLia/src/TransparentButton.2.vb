''' <summary>
''' Derives from quameVik.Components.tbButton and changes only background painting.
''' </summary>
Public Class TransparentButton
    Inherits quameVik.Components.tbButton

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Return MyBase.CreateParams
        End Get
    End Property

    ''' <summary>
    ''' Not calling MyBase skips the base class's background painting entirely.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
    End Sub

End Class
