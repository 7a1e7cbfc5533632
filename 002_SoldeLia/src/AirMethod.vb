''' <summary>
''' The helper apps on the phone that the mirror window uses for some of its work.
''' </summary>
Public NotInheritable Class AirMethod

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The helper that takes the phone's screenshots.
    ''' </summary>
    Public Shared ReadOnly Property ScreenshotMethod As New AirMethodInfo("screenshot.helper")

End Class

''' <summary>
''' One helper app: its package, and the end of its work.
''' </summary>
Public Class AirMethodInfo

    Public Sub New(strPackage As String)
        Me.ApplicationInfo = New AirMethodApplicationInfo(strPackage)
    End Sub

    Public ReadOnly Property ApplicationInfo As AirMethodApplicationInfo

    ''' <summary>Raised when the helper finished (True) or gave up (False).</summary>
    Public Event OnFinished(blnFinished As Boolean)

    Public Sub RaiseFinished(blnFinished As Boolean)
        RaiseEvent OnFinished(blnFinished)
    End Sub

End Class

Public Class AirMethodApplicationInfo

    Public Sub New(strPackage As String)
        Me.Package = strPackage
    End Sub

    Public ReadOnly Property Package As String

End Class
