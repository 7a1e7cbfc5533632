Partial Public Class frmConnectingDevice

    Private mApplication As quameVik.Components.IApplication
    Private ReadOnly mManagedControls As New List(Of Control)

    Private Sub SetApplication(application As quameVik.Components.IApplication)
        mApplication = application
    End Sub

    ''' <summary>
    ''' Controls that the connecting steps show and hide together with the form's state.
    ''' </summary>
    Private Sub SetManagedControls(ctl As Control)
        If ctl IsNot Nothing AndAlso Not mManagedControls.Contains(ctl) Then
            mManagedControls.Add(ctl)
        End If
    End Sub

    ''' <summary>
    ''' Drives the connection to one device: each timer tick of the form runs the current state;
    ''' Pause stops the ticks and Push resumes them.
    ''' </summary>
    Private Class ConnectStateHandle
        Private ReadOnly mDevice As AirDevice
        Private ReadOnly mForm As frmConnectingDevice
        Private ReadOnly mApplication As quameVik.Components.IApplication
        Private mState As ConnectState = ConnectState.State_Connecting_Device
        Private mPaused As Boolean
        Private mBusy As Boolean

        Public Sub New(device As AirDevice, form As frmConnectingDevice, application As quameVik.Components.IApplication, blnShowCancel As Boolean)
            mDevice = device
            mForm = form
            mApplication = application
            mForm.loopTimer.Interval = 1000
            AddHandler mForm.loopTimer.Tick, Sub(s, e) Me.DoLoopState()
            mForm.btnclose.Visible = blnShowCancel
        End Sub

        Public Sub InitConnectDevice()
            mState = ConnectState.State_Connecting_Device
            mPaused = False
            mForm.RaiseConnecting()
            mForm.StartLoop()
        End Sub

        Public Sub DoLoopState()
            If mPaused OrElse mBusy Then Return
            Me.ExecuteState(mState)
        End Sub

        Public Sub Pause()
            mPaused = True
            mForm.StopLoop()
        End Sub

        Public Sub Push()
            mPaused = False
            mForm.StartLoop()
        End Sub

        Public Sub ExecuteState(state As ConnectState)
            mState = state
            Select Case state
                Case ConnectState.State_Connecting_Device
                    ' The link runs on a worker thread; its outcome comes back on this thread.
                    mBusy = True
                    Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
                    Dim socket As AirSocket = If(mDevice IsNot Nothing AndAlso mDevice.Client IsNot Nothing, mDevice.Client, Master.Socket)
                    Dim t As New Threading.Thread(
                        Sub()
                            Dim linked As Boolean = False
                            Dim err As Exception = Nothing
                            Try
                                linked = mDevice IsNot Nothing AndAlso socket IsNot Nothing AndAlso socket.LinkDeviceEx(mDevice, mDevice.PTAirLink)
                            Catch ex As Exception
                                err = ex
                            End Try
                            If ctx Is Nothing Then
                                Me.EndConnect(linked, err)
                            Else
                                ctx.Post(Sub(o) Me.EndConnect(linked, err), Nothing)
                            End If
                        End Sub)
                    t.IsBackground = True
                    t.Start()
            End Select
        End Sub

        Private Sub EndConnect(linked As Boolean, err As Exception)
            mBusy = False
            mForm.StopLoop()
            If mForm.IsDisposed Then Return
            If linked Then
                mForm.RaiseConnectSuccess()
                Return
            End If
            If err IsNot Nothing Then mForm.TitleText = err.Message
            mForm.RaiseConnectFailed()
        End Sub

        Public Sub ShowNeedManualAuthMsg()
            Me.Pause()
            mForm.TitleText = LNG("请在手机上授权", "Authorize the connection on the phone")
            mForm.ShowControls()
        End Sub

        Public Sub ShowManualAuthFailedMsg()
            Me.Pause()
            mForm.TitleText = LNG("手机未授权", "The phone did not authorize the connection")
            mForm.ShowControls()
            mForm.RaiseConnectFailed()
        End Sub

        Public Sub ShowInUsedMsg()
            Me.Pause()
            mForm.TitleText = LNG("设备正在被使用", "The device is in use")
            mForm.ShowControls()
            mForm.RaiseConnectFailed()
        End Sub

        Public Sub ShowAutoAuthenticationGuide()
            Me.Pause()
            Dim guide As New frmConnectFailedGuide(mApplication, ModuleType.Mirror)
            AddHandler guide.OnRetry, Sub(s, e) Me.InitConnectDevice()
            guide.Show(mForm)
        End Sub
    End Class

End Class
