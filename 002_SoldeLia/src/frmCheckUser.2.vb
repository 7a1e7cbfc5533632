' Makes the user retype their password and closes with OK once it matches the stored one. For a
' bound device whose operation is unbind, a match first sends an HTTP delete for the device on a
' thread-pool thread, then, back on the UI thread, removes the device's list item held in Tag.
' Enter in the password box runs the same check as OK.
Imports quameVik.Android
Imports System.Web
Imports quameVik.Core
Imports System.Threading

Public Class frmCheckUser
    Private m_User As AirUser
    Private m_Device As AirDevice

    Public Sub New(ByVal user As AirUser, ByVal device As AirDevice)
        MyBase.New()
        InitializeComponent()
        m_User = user
        m_Device = device
        Me.SetInterface()
    End Sub
    Protected Overrides Sub SetInterface()
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        Me.txtpwd.Margin = New Padding(34 * m_DpiFactor.Width, 178 * m_DpiFactor.Height, 0, 0)
        Me.Text = Tran.GetString("Input_password")
        Me.lblInstruction.Text = Tran.GetString("Verify_password")

        Me.btnOK.Text = Tran.GetString("OK")
        Me.btnCancel.Text = Tran.GetString("Cancel")

        Me.lblErrInfo.Visible = False
        Me.lblErrInfo.Text = Tran.GetString("pwd_Error")
    End Sub

    Protected Overrides Sub InitControls()
        Me.lblUserName.Text = m_User.Email
        Me.txtpwd.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Case-sensitive comparison; a mismatch shows the error text, outlines the box in red and
        ' keeps the dialog open.
        If String.Compare(Me.txtpwd.Text, m_User.Password) <> 0 Then
            Me.lblErrInfo.Visible = True
            Me.txtpwd.Focus()
            Me.txtpwd.BorderLineColor = Color.Red
            Return
        Else
            Me.lblErrInfo.Visible = False
        End If

        If m_Device.opType = OpType.unbind AndAlso m_Device.Binding Then
            ' The URL is the user's server plus "/devices/" plus the device id, handed to the
            ' worker as an Object.
            Dim objUrl As String = m_User.m_server & "/devices/" & m_Device.Deviceid
            ThreadPool.QueueUserWorkItem(AddressOf UnbindDevice, objUrl)
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub UnbindDevice(ByVal objUrl As Object)
        Dim strRet = HttpHelper.DeleteString(objUrl, m_User.Token)
        ' Only a null or empty response finishes the unbind; any other response leaves the dialog
        ' open.
        If String.IsNullOrEmpty(strRet) Then
            Dim s As New MethodInvoker(Sub() EndUnbindDevice(strRet))
            Me.BeginInvoke(s)
        End If
    End Sub
    Private Sub EndUnbindDevice(ByVal strRet As String)
        ' Tag must hold the device's ListViewItem, set by whoever opens this dialog.
        Dim item As ListViewItem = Me.Tag
        item.Remove()
        If item.Selected = True Then
            frmMainLayoutCentral.Instance.LastSelectedItem = frmMainLayoutCentral.Instance.DefaultSelectItem
            item.Selected = False
        End If

        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub txtLoginPassword_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub txtpwd_KeyUp(sender As Object, e As KeyEventArgs) Handles txtpwd.KeyUp
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            ' Enter reuses the OK handler, which reads neither argument, so Nothing is passed for
            ' the event data.
            Me.btnOK_Click(Me, Nothing)
        End If
    End Sub
End Class
