' Base form that stores an IApplication given to its constructor, reads the signed-in user from
' Master.User, and calls the overridable OnSelectedChanged on each write to tbSelected.
Imports quameVik.Android


Public Class frmAirBase
    Inherits quameVik.Components.tbBaseGuiForm

    Public mApplication As quameVik.Components.IApplication
    Private _Selected As Boolean

    Public Sub New(ByVal app As quameVik.Components.IApplication)
        mApplication = app
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The signed-in user.
    ''' </summary>
    Protected ReadOnly Property CurrentUser As quameVik.Android.AirUser
        Get
            Return Master.User
        End Get
    End Property

    Public Property tbSelected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            ' The field is set before the hook runs, so overrides read the new value; the hook
            ' runs even when the value is unchanged.
            _Selected = value
            OnSelectedChanged()
        End Set
    End Property

    Public Overridable Sub OnSelectedChanged()
        '//Note:请于wpf中重写该函数
    End Sub
    Public Overridable Sub OnRecorver()
        '//Note:请于wpf中重写该函数
    End Sub
    Public Overridable Sub SelecteDevice(ByVal device As AirDevice)
        '//Note:请于wpf中重写该函数
    End Sub
End Class
