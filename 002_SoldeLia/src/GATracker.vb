''' <summary>
''' Stand-in for the usage-statistics tracker (an outside analytics service, not rebuilt here):
''' the usage collector holds one, and nothing is sent anywhere.
''' </summary>
Public Class GATracker
End Class
