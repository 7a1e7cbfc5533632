' Tells the user that USB debugging is off, using localized texts, and leaves every action to the
' hosting window: the how-to link raises HowOpen and the close button raises OnClose.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports quameVik.Components
Imports quameVik.CoreAudio
Imports quameVik.Android

Public Class frmUSBDebugBriefGuide
    Public Property Device As UsbDevice

    Public Event HowOpen As EventHandler
    Public Event OnClose As EventHandler

    Sub New(ByVal dev As UsbDevice)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Device = dev

        ResourceName()
    End Sub

    Private Sub ResourceName()
        lblTitle.Text = Res.USBUsbDebugOff
        Me.Font = New Font(Res.FontFamilys, 9)

        lblHowOpen.Text = Res.USBHowOpenUsbDebug

        btnClose.Text = Res.Close

    End Sub

    Private Sub lblHowOpen_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblHowOpen.LinkClicked
        RaiseEvent HowOpen(sender, e)
    End Sub

    ''' <summary>
    ''' This only raises OnClose and does not hide or dispose the panel, so the host must act on it.
    ''' </summary>
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent OnClose(sender, e)
    End Sub
End Class
