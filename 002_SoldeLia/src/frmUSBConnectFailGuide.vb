Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports quameVik.Components
Imports quameVik.CoreAudio
Imports quameVik.Android

Public Class frmUSBConnectFailGuide
    Public Property Device As UsbDevice

    Private frmHow As frmUSBHowAuthorization

    Public Event OpenUSBDebug As EventHandler
    Public Event FeedBack As EventHandler
    Public Event RetryConnect As EventHandler

    Sub New(ByVal dev As UsbDevice)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Device = dev

        ' Must run after InitializeComponent, which creates the labels whose designer text this
        ' overwrites.
        ResourceName()
    End Sub

    Private Sub ResourceName()
        Me.Font = New Font(Res.FontFamilys, 9)

        lblTitle.Text = Res.USBRetryTitle
        lblConnectFailureHint1.Text = Res.USBRetryHint1
        lblConnectFailureHint2.Text = Res.USBRetryHint2
        lblConnectFailureHint3.Text = Res.USBRetryHint3
        lblConnectFailureHint4.Text = Res.USBRetryHint4
        lblConnectFailureHint5.Text = Res.USBRetryHint5
        btnRetryConnect.Text = Res.USBRetryButton
    End Sub

    Private Sub pbHint_MouseClick(sender As Object, e As MouseEventArgs) Handles pbHint.MouseClick

    End Sub

    Private Sub btnTimer_Tick(sender As Object, e As EventArgs)

    End Sub

    Private Sub lblConnectFailureHint3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblConnectFailureHint3.LinkClicked, lblConnectFailureHint4.LinkClicked

    End Sub

    ''' <summary>The first hint (USB debugging not on?) opens the USB debugging guide through the window that hosts this panel.</summary>
    Private Sub lblConnectFailureHint1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblConnectFailureHint1.LinkClicked
        RaiseEvent OpenUSBDebug(sender, e)
    End Sub

    ''' <summary>The hosting window links the phone again.</summary>
    Private Sub btnRetryConnect_Click(sender As Object, e As EventArgs) Handles btnRetryConnect.Click
        RaiseEvent RetryConnect(sender, e)
    End Sub

    ''' <summary>
    ''' The second hint (allowed this computer on the phone?) shows how. ShowDialog blocks until the
    ''' guide closes; clearing frmHow afterwards makes the next click build a new guide.
    ''' </summary>
    Private Sub lblConnectFailureHint2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblConnectFailureHint2.LinkClicked

        If frmHow IsNot Nothing Then
            frmHow.BringToFront()
        Else
            frmHow = New frmUSBHowAuthorization()
            frmHow.ShowDialog()
            frmHow.Dispose()
            frmHow = Nothing
        End If


    End Sub

    Private Sub lblLinkCheckUSBLine_LinkClicked(sender As Object, e As EventArgs)

    End Sub
End Class
