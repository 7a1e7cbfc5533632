' Keeps a single shared instance of this frmPngBase-derived form, created through GetInstance, and
' lets any thread set its title label through a write-only property.
Imports quameVik.Components
Imports quameVik.Android

Partial Public Class frmPCsourcePlan
    Inherits SoldeLia.frmPngBase

    Public Event OnPPClose As OnPPCloseEventHandler
    Public Delegate Sub OnPPCloseEventHandler(ByVal fm As Form)

    Public Sub New(ByVal dev As AirDevice)
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Shared m_form As frmPCsourcePlan = Nothing
    Private Shared sycnobj As New Object()
    ''' <summary>
    ''' The outer check skips the lock once the form exists, and the inner check stops two threads
    ''' that both saw Nothing from each creating one. Only the first call's dev reaches the
    ''' constructor.
    ''' </summary>
    Public Shared Function GetInstance(ByVal dev As AirDevice) As frmPCsourcePlan
        If m_form Is Nothing Then
            SyncLock sycnobj
                If m_form Is Nothing Then
                    m_form = New frmPCsourcePlan(dev)
                End If
            End SyncLock
        End If
        Return m_form
    End Function

    Protected Overrides Sub SetInterface()

    End Sub

    Public WriteOnly Property mSchedule As String
        Set(ByVal value As String)
            ' Invoke runs the assignment on the label's UI thread and waits for it to finish, so
            ' worker threads can set the title.
            lblTitle.Invoke(New MethodInvoker(Sub() lblTitle.Text = value))
        End Set
    End Property

    Private Sub tbCloseLiving_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

End Class
