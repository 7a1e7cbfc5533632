''' <summary>
''' Event data carrying a single Text string, set through the constructor or the property; the
''' parameterless constructor leaves it Nothing.
''' </summary>
Public Class AirInputTextEventArgs
    Inherits System.EventArgs
    Private _Text As String


    Sub New(ByVal mText As String)
        Me.Text = mText
    End Sub

    Sub New()

    End Sub

    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property
End Class
