Namespace AirPlay

    ''' <summary>
    ''' The program's receiver of screens cast to this PC: the library's MyAirPlay service. A sender's
    ''' cast raises Started when it connects and Ended when it leaves (the sender, an AirPlayDevice, as
    ''' sender), on the thread that started the receiver.
    ''' </summary>
    Public NotInheritable Class AirPlay

        Private Sub New()
        End Sub

        Public Shared Event Started As EventHandler
        Public Shared Event Ended As EventHandler

        Private Shared mHandle As String
        Private Shared mContext As Threading.SynchronizationContext

        Public Shared ReadOnly Property IsRunning As Boolean
            Get
                Return mHandle IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Starts the receiver for the window of handle; False when it cannot listen.
        ''' </summary>
        Public Shared Function Start(handle As String) As Boolean
            If IsRunning Then Return True
            mContext = If(Threading.SynchronizationContext.Current, New Threading.SynchronizationContext())
            AddHandler quameVik.CoreModule.MyAirPlay.ConnectChanged, AddressOf OnConnectChanged
            If Not quameVik.CoreModule.MyAirPlay.StartService(handle) Then
                RemoveHandler quameVik.CoreModule.MyAirPlay.ConnectChanged, AddressOf OnConnectChanged
                Return False
            End If
            mHandle = handle
            AirSetting.AirPlayState = AirPlayStatus.Visible
            Return True
        End Function

        ''' <summary>
        ''' Stops the receiver; a cast still running ends (Ended).
        ''' </summary>
        Public Shared Sub [Stop]()
            If Not IsRunning Then Return
            quameVik.CoreModule.MyAirPlay.StopService(mHandle, String.Empty)
            RemoveHandler quameVik.CoreModule.MyAirPlay.ConnectChanged, AddressOf OnConnectChanged
            mHandle = Nothing
            AirSetting.AirPlayState = AirPlayStatus.Off
        End Sub

        Private Shared Sub OnConnectChanged(sender As Object, dev As quameVik.CoreModule.AirPlayDevice)
            mContext.Post(Sub()
                              If dev.State = quameVik.CoreModule.AirPlayState.Connected Then
                                  RaiseEvent Started(dev, EventArgs.Empty)
                              Else
                                  RaiseEvent Ended(dev, EventArgs.Empty)
                              End If
                          End Sub, Nothing)
        End Sub

    End Class

End Namespace
