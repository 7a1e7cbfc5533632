Imports quameVik.Components

Public Class frmCallInfo
    Inherits frmMsgBase

    Private mPhoneContact As quameVik.Android.PhoneContact
#Region " 构造函数 "
    Public Sub New(cont As quameVik.Android.PhoneContact,
                   dev As quameVik.Android.AirDevice,
                   soc As quameVik.Android.AirSocket)

    End Sub

#End Region

    Private Sub InitControls()
    End Sub

    ''' <summary>
    ''' Neither click handler has a Handles clause, so each runs only when attached with AddHandler.
    ''' </summary>
    Private Sub btnCallTo_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnSendMsg_Click(sender As Object, e As EventArgs)

    End Sub

End Class
