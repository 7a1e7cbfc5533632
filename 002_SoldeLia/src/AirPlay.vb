Namespace AirPlay

    ''' <summary>
    ''' The receiver of screens cast from iOS devices. It stands in for the receiving host, which
    ''' is not rebuilt here: no cast ever arrives, so Started and Ended are raised only through
    ''' OnStarted and OnEnded by whoever runs a receiver.
    ''' </summary>
    Public NotInheritable Class AirPlay

        Private Sub New()
        End Sub

        Public Shared Event Started As EventHandler
        Public Shared Event Ended As EventHandler

        Public Shared Sub OnStarted(sender As Object)
            RaiseEvent Started(sender, EventArgs.Empty)
        End Sub

        Public Shared Sub OnEnded(sender As Object)
            RaiseEvent Ended(sender, EventArgs.Empty)
        End Sub

    End Class

End Namespace
