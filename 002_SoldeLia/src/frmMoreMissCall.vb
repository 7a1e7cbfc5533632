Imports quameVik.Android
Imports quameVik.Components

Public Class frmMoreMissCall
    Inherits frmMsgBase

    Private mCallState As AirCallState
    Private mDevice As AirDevice

    Sub New(callState As AirCallState,
            dev As AirDevice,
            soc As AirSocket)
        InitializeComponent()
        mCallState = callState
        mDevice = dev
        InitControls()
    End Sub

    ''' <summary>
    ''' The phone's call log: how many calls it missed and the last caller.
    ''' </summary>
    Private Sub InitControls()
        Me.Text = "Missed calls"
        lblTimeFrom.Text = mDevice.DeviceName & ": last from " & frmMissCall.CallerOf(mCallState)
        lblMissCount.Text = mCallState.MissedCallCount & " missed call(s)"
        AddHandler btnClose.Click, Sub(s, e) Me.Close()
        AddHandler lblMissCount.LinkClicked, AddressOf lblMissCount_Click
    End Sub

    Private Sub btnClearAll_Click(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' This has no Handles clause. Once attached, it runs after OnFormClosing, and only if closing
    ''' was not cancelled.
    ''' </summary>
    Private Sub frmMoreMissCall_FormClosed(sender As Object, e As FormClosedEventArgs)
    End Sub

    ''' <summary>
    ''' The count of missed calls opens the phone's call log through the main window.
    ''' </summary>
    Private Sub lblMissCount_Click(sender As Object, e As EventArgs)
        If frmMain.MsgCenter IsNot Nothing Then frmMain.MsgCenter.GotoCallHistory(mDevice)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
    End Sub
End Class
