''' <summary>
''' Names of the usage-statistics events.
''' </summary>
Public NotInheritable Class StatisticsPlanInfo

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Where a third-party sign-in started.
    ''' </summary>
    Public Enum AuthFrom
        MobileWX
    End Enum

End Class
