''' <summary>
''' Stand-in for the usage-statistics service (an analytics server, not rebuilt): the events are
''' only written to the program's trace output.
''' </summary>
Public NotInheritable Class StatisticsCommon

    Private Sub New()
    End Sub

    Public Shared Sub AuthActionStarted(from As StatisticsPlanInfo.AuthFrom)
        Trace.WriteLine("statistics: auth started " & from.ToString())
    End Sub

    Public Shared Sub AuthActionClickUI(from As StatisticsPlanInfo.AuthFrom, strAction As String)
        Trace.WriteLine("statistics: auth " & from.ToString() & " " & strAction)
    End Sub

End Class
