' Shows a modal, topmost dialog asking the user to replace the phone client, with a button that
' opens the store page in the background. Confirming notifies the attached device and closes the
' dialog, and closing releases its three buttons.
Imports quameVik.Android
Imports System.Threading
Imports quameVik.Components
Imports quameVik.Core

Public Class frmToNewest

    Public Property Device As AirDevice

    Public Sub New(type As frmToNewestType, dev As AirDevice)
        InitializeComponent()
        Me.Device = dev
        Me.Location = New System.Drawing.Point(1, 1)
        Me.UpdateStyles()
        ' Must follow InitializeComponent, because it sets captions on controls the designer
        ' creates.
        InitControl()
    End Sub

    Private Sub InitControl()
        lblTitle.Text = "New version instruction"
        lblHint1.Text = "If AirDroidCast is not installed, please install the new application from Google Play"
        btnGooglePlay.Text = "GO TO GOOGLE PLAY"

        lblHint2.Text = "Please uninstall current AirDroidCast Client"
        lblHint3.Text = "Please install new AirDroidCast Client"
        btnOK.Text = "I KNOW"

    End Sub

    Protected Overrides Sub OnClosed(e As EventArgs)
        ' Buttons are released through UIHelper before the base close logic runs.
        UIHelper.DisposeControl(btnclose, UIHelper.DATAGRID_THREAD_TIME)
        UIHelper.DisposeControl(btnGooglePlay, UIHelper.DATAGRID_THREAD_TIME)
        UIHelper.DisposeControl(btnOK, UIHelper.DATAGRID_THREAD_TIME)
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Blocks until the dialog ends, then disposes it, so callers keep no reference.
    ''' </summary>
    Public Shared Sub ShowToNewest(type As frmToNewestType, device As AirDevice)
        Dim frmInstance As frmToNewest = New frmToNewest(type, device)
        frmInstance.TopMost = True
        frmInstance.ShowDialog()
        frmInstance.Dispose()
    End Sub

    Private Sub btnGooglePlay_Click(sender As Object, e As EventArgs) Handles btnGooglePlay.Click
        ' Runs as a background task so the dialog stays responsive while the page opens.
        Tasks.TaskExtUnSafe.ExecuteAsyncEx(Sub()
                                               PageGoto("https://play.google.com/store/apps/details?id=com.sand.airdroidcast")

                                           End Sub)
    End Sub
    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' With no device, the button only closes the dialog.
        If Me.Device IsNot Nothing Then
            Me.Device.OnClientLaunched()
        End If
        Me.Close()
    End Sub
End Class
