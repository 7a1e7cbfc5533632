''' <summary>
''' Holds four string lists, created empty in the constructor, and a read-only State; SetDeviceState
''' does nothing and IsSuccess returns True for any device ID.
''' </summary>
Public Class ContactStateMgr
    Private _lbSuccessPersonIDs As List(Of String)
    Private _lbRefusePersonIDs As List(Of String)
    Private _lbFailPersonIDs As List(Of String)
    Private _lbTimeoutPersonIDs As List(Of String)
    Private _state As ContactState

    ''' <summary>
    ''' No member here assigns _state, so State returns the default value of ContactState.
    ''' </summary>
    Public ReadOnly Property State As ContactState
        Get
            Return _state
        End Get
    End Property

    Sub New()
        _lbSuccessPersonIDs = New List(Of String)()
        _lbRefusePersonIDs = New List(Of String)()
        _lbFailPersonIDs = New List(Of String)()
        _lbTimeoutPersonIDs = New List(Of String)()
    End Sub

    Public Sub SetDeviceState(ByVal strDeviceID As String, ByVal state As ContactState)

    End Sub

    Public Function IsSuccess(ByVal strDeviceID As String) As Boolean
        Return True
    End Function

End Class
