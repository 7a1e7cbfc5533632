Imports quameVik.Components

Public Class frmMissCall
    Inherits frmMsgBase

    Private mCallState As quameVik.Android.AirCallState
    Private mDevice As quameVik.Android.AirDevice
    Private mSocket As quameVik.Android.AirSocket

    ''' <summary>
    ''' The call from callState's caller that dev's phone missed, with the phone's count of missed
    ''' calls.
    ''' </summary>
    Sub New(callState As quameVik.Android.AirCallState,
            dev As quameVik.Android.AirDevice,
            soc As quameVik.Android.AirSocket)
        InitializeComponent()
        mCallState = callState
        mDevice = dev
        mSocket = soc
        InitControls()
    End Sub

    ''' <summary>
    ''' Who called: the name the phone gave, else its matching contact's, else the number.
    ''' </summary>
    Friend Shared Function CallerOf(callState As quameVik.Android.AirCallState) As String
        Dim strName As String = If(String.IsNullOrEmpty(callState.Name), callState.Contacts.Select(Function(c) c.Name).FirstOrDefault(), callState.Name)
        Return If(String.IsNullOrEmpty(strName), callState.PhoneNumber, strName)
    End Function

    Private Sub InitControls()
        Me.Text = "Missed call"
        lblTitle.Text = CallerOf(mCallState)
        lblRemark.Text = mCallState.PhoneNumber
        lblTimeFrom.Text = "Missed at " & Now.ToShortTimeString() & "  " & mDevice.DeviceName
        lblMissCount.Text = mCallState.MissedCallCount & " missed call(s)"
        AddHandler lblMissCount.LinkClicked, AddressOf frmMissCall_LinkClick
        AddHandler btnClose.Click, Sub(s, e) Me.Close()
    End Sub

    ''' <summary>
    ''' The count of missed calls opens their summary (the phone's one), below this pop-up (which
    ''' sits at the screen's top).
    ''' </summary>
    Private Sub frmMissCall_LinkClick(sender As Object, e As EventArgs)
        frmMoreMissCall.ShowMoreMissCall(mCallState, mDevice, mSocket, New Point(Me.Left, Me.Bottom + 4))
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not e.Cancel Then RemoveCallMissForm(mDevice, Me)
    End Sub


End Class
