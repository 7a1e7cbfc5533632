Namespace My

    ''' <summary>
    ''' The program's settings that windows read for their layout.
    ''' </summary>
    Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Width and height of the extended tool bar of the screen sharing, as the tool bar's own
        ''' layout has it.
        ''' </summary>
        Public Property PCSourceToolExWidth As Integer = 169
        Public Property PCSourceToolExHeight As Integer = 399

    End Class

    Friend Module MySettingsProperty

        Private ReadOnly mSettings As New MySettings()

        Friend ReadOnly Property Settings As MySettings
            Get
                Return mSettings
            End Get
        End Property

    End Module

End Namespace
