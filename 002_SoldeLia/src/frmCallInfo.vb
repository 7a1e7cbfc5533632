Imports quameVik.Components

Public Class frmCallInfo
    Inherits frmMsgBase

    Private mPhoneContact As quameVik.Android.PhoneContact
    Private mDevice As quameVik.Android.AirDevice
    Private mSocket As quameVik.Android.AirSocket
#Region " 构造函数 "
    ''' <summary>
    ''' The call ringing on dev's phone from cont (its name, else its number).
    ''' </summary>
    Public Sub New(cont As quameVik.Android.PhoneContact,
                   dev As quameVik.Android.AirDevice,
                   soc As quameVik.Android.AirSocket)
        InitializeComponent()
        mPhoneContact = cont
        mDevice = dev
        mSocket = soc
        InitControls()
    End Sub

#End Region

    Private Sub InitControls()
        Me.Text = "Incoming call"
        lblTitle.Text = If(String.IsNullOrEmpty(mPhoneContact.Name), mPhoneContact.PhoneNumber, mPhoneContact.Name)
        lblRemark.Text = mPhoneContact.PhoneNumber
        lblTimeFrom.Text = Now.ToShortTimeString() & "  " & mDevice.DeviceName
        AddHandler btnOk.Click, AddressOf btnSendMsg_Click
        AddHandler btnCallTo.Click, AddressOf btnCallTo_Click
        AddHandler btnClose.Click, Sub(s, e) Me.Close()
    End Sub

    ''' <summary>
    ''' Neither click handler has a Handles clause, so each runs only when attached with AddHandler.
    ''' Calls the caller back: the phone dials the number.
    ''' </summary>
    Private Sub btnCallTo_Click(sender As Object, e As EventArgs)
        Dim soc As quameVik.Android.AirSocket = If(mSocket, If(mDevice.Socket, quameVik.Android.AirSocket.Instance))
        Dim post As New Specialized.NameValueCollection()
        post("number") = mPhoneContact.PhoneNumber
        soc.GetDataFromPhone(mDevice, quameVik.Android.AirSocket.URL_CALL_DIAL, post)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Answers the caller with a message: the messages window on the caller's thread.
    ''' </summary>
    Private Sub btnSendMsg_Click(sender As Object, e As EventArgs)
        frmSMS.ShowSMS(mDevice, mPhoneContact.PhoneNumber)
        Me.Close()
    End Sub

End Class
