Imports System.ComponentModel
Imports BrightIdeasSoftware
Imports quameVik.Android


Imports System.Security

Partial Public Class frmFriendListview
    Inherits frmDeviceListViewBase

    Public Sub New(ByVal user As quameVik.Android.AirUser)

        ' This call is required by the designer.
        InitializeComponent()


    End Sub


    ''' <summary>
    ''' Overrides without calling MyBase, so the base IntiData does not run for this form.
    ''' </summary>
    Protected Overrides Sub IntiData()

    End Sub
    Protected Overrides Sub InitControls()

    End Sub
    Protected Overrides Sub SetInterface()

    End Sub
    ''' <summary>
    ''' The base click handling is replaced, not extended, since no MyBase call is made.
    ''' </summary>
    Protected Overrides Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Protected Overrides Sub OnRefresh()

    End Sub
    Public Sub mDeviceControl_OnPhotoLoaded(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Public Sub OnFriendChanged(ByVal sender As Object, ByVal e As AirFriendArgs)

    End Sub

    Private Sub OnUserEvent(ByVal sender As Object, ByVal e As AirEventArgs)

    End Sub

    Private Sub UpdateFriendList(ByVal obj As Object)

    End Sub

    Protected Overrides Sub lvw_CellEditStarting(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)

    End Sub

    Protected Overrides Sub lvw_CellEditFinished(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)

    End Sub
    Private Sub SaveNickName(ByVal obj As Object)

    End Sub
    Private Sub UpdateFriendInfo(ByVal id As String, ByVal name As String, ByVal value As String)

    End Sub
    Private Sub UpdateDeviceInfo(ByVal id As String, ByVal name As String, ByVal value As String)

    End Sub

    ''' <summary>
    ''' Leaves e unchanged, so no nickname edit is cancelled or rewritten during validation.
    ''' </summary>
    Protected Overrides Sub lvw_CellEditValidating(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)

    End Sub

    Private Sub ShowNoFriend()

    End Sub
    Private Sub HideNoFriend()

    End Sub
    Protected Overrides Sub OnItemAdded()

    End Sub

    Private Sub frmFriendListview_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Protected Overrides Sub OnSearch()

    End Sub



    ''' <summary>
    ''' The base DragEnter is not called, so the drop effect stays whatever e already holds.
    ''' </summary>
    Protected Overrides Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

    End Sub
End Class
