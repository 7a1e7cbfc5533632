' Derives a button that keeps its base creation parameters and paints no background.
Imports quameVik.Components


Public Class TransparentButton
    Inherits tbButton


    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Return MyBase.CreateParams
        End Get
    End Property


    ''' <summary>
    ''' Because this never calls the base method, no background fill runs before painting.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(e As System.Windows.Forms.PaintEventArgs)

    End Sub
End Class
