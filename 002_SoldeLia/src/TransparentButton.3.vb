' Derives a button from tbButton whose background pass draws nothing, and leaves the window
' creation parameters exactly as the base class supplies them.
Imports quameVik.Components

Public Class TransparentButton : Inherits tbButton

    Public Sub New()
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            If Not DesignMode Then
                If Me.Parent Is Nothing Then Return MyBase.CreateParams
                Dim cp As CreateParams = MyBase.CreateParams
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    ''' <summary>
    ''' Because MyBase is not called, the base background fill is skipped entirely.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

End Class
