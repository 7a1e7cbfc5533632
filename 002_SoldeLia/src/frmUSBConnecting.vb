' Shows a connecting message for a USB device with localized texts, and passes the retry button's
' click to the hosting window through the RetryConnect event.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports quameVik.Components
Imports quameVik.CoreAudio
Imports quameVik.Android

Public Class frmUSBConnecting
    Public Property Device As UsbDevice

    Public Event RetryConnect As EventHandler

    Sub New(ByVal dev As UsbDevice)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Device = dev

        ' Runs after InitializeComponent, because the labels and button it fills must already
        ' exist.
        ResourceName()
    End Sub

    Private Sub ResourceName()
        Me.Font = New Font(Res.FontFamilys, 9)

        lblTitle.Text = Res.USBConnectingTitle
        lblHint.Text = Res.USBConnectingHint
        btnRetryConnect.Text = Res.USBConnectingButton
    End Sub

    Private Sub lblRetryConnect_LinkClicked(sender As Object, e As EventArgs) Handles btnRetryConnect.Click
        RaiseEvent RetryConnect(sender, e)
    End Sub
End Class
