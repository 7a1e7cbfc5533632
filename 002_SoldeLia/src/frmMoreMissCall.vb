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
    ''' The open summary of each phone (by its device id).
    ''' </summary>
    Private Shared mDicForms As New Dictionary(Of String, frmMoreMissCall)

    ''' <summary>
    ''' The summary of dev's missed calls, one a phone: opened at location, or the open one
    ''' brought up; it shows callState's count and caller.
    ''' </summary>
    Public Shared Function ShowMoreMissCall(callState As AirCallState, dev As AirDevice, soc As AirSocket, location As Point) As frmMoreMissCall
        Dim frm As frmMoreMissCall = Nothing
        If Not mDicForms.TryGetValue(dev.DeviceID, frm) OrElse frm.IsDisposed Then
            frm = New frmMoreMissCall(callState, dev, soc) With {.Location = location, .Owner = SessionWindow()}
            mDicForms(dev.DeviceID) = frm
        End If
        frm.UpdateMissCall(callState)
        frm.Show()
        UpdatePosition()
        Return frm
    End Function

    ''' <summary>
    ''' A new missed call of dev: its open summary (if any) shows it.
    ''' </summary>
    Public Shared Sub UpdateMissCall(dev As AirDevice, callState As AirCallState)
        Dim frm As frmMoreMissCall = Nothing
        If mDicForms.TryGetValue(dev.DeviceID, frm) AndAlso Not frm.IsDisposed Then frm.UpdateMissCall(callState)
    End Sub

    ''' <summary>
    ''' The phone's call log: how many calls it missed and the last caller.
    ''' </summary>
    Private Sub InitControls()
        Me.Text = "Missed calls"
        UpdateMissCall(mCallState)
        AddHandler btnClose.Click, Sub(s, e) Me.Close()
        AddHandler btnClearAll.Click, AddressOf btnClearAll_Click
        AddHandler lblMissCount.LinkClicked, AddressOf lblMissCount_Click
        AddHandler Me.FormClosed, AddressOf frmMoreMissCall_FormClosed
    End Sub

    Private Sub UpdateMissCall(callState As AirCallState)
        mCallState = callState
        lblTimeFrom.Text = mDevice.DeviceName & ": last from " & frmMissCall.CallerOf(mCallState)
        lblMissCount.Text = mCallState.MissedCallCount & " missed call(s)"
    End Sub

    ''' <summary>
    ''' Clears the phone's missed-call notices: its missed-call pop-up and this summary close.
    ''' </summary>
    Private Sub btnClearAll_Click(sender As Object, e As EventArgs)
        RemoveCallMissForm(mDevice)
        Me.Close()
    End Sub

    ''' <summary>
    ''' This has no Handles clause. Once attached, it runs after OnFormClosing, and only if closing
    ''' was not cancelled. The phone's next summary is a new one.
    ''' </summary>
    Private Sub frmMoreMissCall_FormClosed(sender As Object, e As FormClosedEventArgs)
        Dim frm As frmMoreMissCall = Nothing
        If mDicForms.TryGetValue(mDevice.DeviceID, frm) AndAlso frm Is Me Then mDicForms.Remove(mDevice.DeviceID)
    End Sub

    ''' <summary>
    ''' The count of missed calls opens the phone's call log through the main window.
    ''' </summary>
    Private Sub lblMissCount_Click(sender As Object, e As EventArgs)
        If frmMain.MsgCenter IsNot Nothing Then frmMain.MsgCenter.GotoCallHistory(mDevice)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
    End Sub
End Class
