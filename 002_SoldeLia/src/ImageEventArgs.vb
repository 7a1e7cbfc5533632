''' <summary>
''' Carries an image that finished loading.
''' </summary>
Public Class ImageEventArgs
    Inherits EventArgs

    Public Sub New(img As Image)
        Me.Image = img
    End Sub

    Public ReadOnly Property Image As Image
End Class
