Imports AirSDK.Message
Imports AirSDK.PlatformInfo
Imports AirSDK.DeviceInfo
Imports quameVik.Android
Imports quameVik.Components


Public Class frmKeyboardInput
    Inherits SoldeLia.frmPngBase
    Private _AirSocket As AirSocket
    Private _AirDevice As AirDevice
    Private Shared mDicDeviceForm As Dictionary(Of String, frmKeyboardInput) = New Dictionary(Of String, frmKeyboardInput)

    Public Sub New(ByVal soc As AirSocket, ByVal dev As AirDevice)
        InitializeComponent()

        _AirSocket = soc
        _AirDevice = dev

        RadioButton1.Text = TranslateData("Send When A Key Input")
        RadioButton2.Text = TranslateData("Send To Android On Clicking Enter")
        RadioButton1.Checked = Not dev.ImeSendingBuffered
        RadioButton2.Checked = dev.ImeSendingBuffered

        AddHandler txtInputBox.TextChanged, AddressOf CanInputChanged
        ' Only RadioButton1 is watched; both buttons share one container and toggle together, so
        ' its change covers a click on either.
        AddHandler RadioButton1.CheckedChanged, AddressOf UserAirInputChanged
        AddHandler txtInputBox.KeyDown, AddressOf frmKeyboardInput_KeyDown
        AddHandler Me.KeyDown, AddressOf frmKeyboardInput_KeyDown

        UserAirInputChanged(Nothing, Nothing)

        ShowHint()

        ' Mouse movement over the window or hint pulls focus back to the text box so keystrokes
        ' land there.
        AddHandler Me.MouseMove, AddressOf frmKeyboardInput_MouseMove
        AddHandler Me.lblHint.MouseMove, AddressOf lblHint_MouseMove

    End Sub

    ''' <summary>
    ''' Keeps at most one window per ClientInfo.Identification; a second request focuses the open
    ''' window instead of making another.
    ''' </summary>
    Public Shared Sub ShowKeyboardInput(ByVal soc As AirSocket, ByVal dev As AirDevice)
        Dim dicKey = soc.ClientInfo.Identification
        If mDicDeviceForm.ContainsKey(dicKey) AndAlso mDicDeviceForm(dicKey) IsNot Nothing Then
            Dim frm = mDicDeviceForm(dicKey)
            frm.Focus()
        Else
            Dim frm = New frmKeyboardInput(soc, dev)
            mDicDeviceForm(dicKey) = frm
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Dropping the entry lets the next ShowKeyboardInput for this client open a new window.
    ''' </summary>
    Private Sub frmKeyboardInput_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If mDicDeviceForm.ContainsKey(_AirSocket.ClientInfo.Identification) Then
            mDicDeviceForm.Remove(_AirSocket.ClientInfo.Identification)
        End If
    End Sub

    Private Sub frmKeyboardInput_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.btnclose.ToolTip = TranslateData(btnclose.ToolTip)
        Me.btnmini.ToolTip = TranslateData(btnmini.ToolTip)
        AddHandler btnclose.Click, AddressOf btnclose_Click
        AddHandler btnmini.Click, AddressOf btnmini_Click

        txtInputBox.Focus()

    End Sub

    Private Sub UserAirInputChanged(sender As Object, e As EventArgs)
        _AirDevice.ImeSendingBuffered = Not Me.RadioButton1.Checked
        If _AirDevice.ImeSendingBuffered Then
            txtInputBox.Focus()
        End If
    End Sub

    Private Sub CanInputChanged(sender As Object, e As EventArgs)
        ' With ImeSendingBuffered set, the whole box text goes to the device on every change.
        If _AirDevice.ImeSendingBuffered Then
            _AirDevice.MobileData.SendText(txtInputBox.Text)
        End If

        ' Clearing a lone line feed raises TextChanged again, which in buffered mode sends the
        ' empty text as well.
        If txtInputBox.Text = vbLf Then
            txtInputBox.Text = Nothing
        End If
    End Sub


    Private Sub ShowHint()

        Me.lblHint.ContextMenuStrip = Nothing
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnmini_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Enter is sent as a device key in either mode; the phone keeps the text sent so far, and the
    ''' box starts again empty (the line feed that follows is cleared in CanInputChanged). Without
    ''' ImeSendingBuffered every other key goes to the phone as it is typed.
    ''' </summary>
    Private Sub frmKeyboardInput_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            _AirDevice.MobileData.SendKeyboard(quameVik.CoreModule.EventKeyboard.KeyDownAndUp, New quameVik.CoreModule.scEventKeyArgs() With {.KeyCode = Keys.Enter, .KeyData = Keys.Enter, .KeyValue = Keys.Enter})
            txtInputBox.Text = Nothing
        ElseIf Not _AirDevice.ImeSendingBuffered Then
            _AirDevice.MobileData.SendKeyboard(quameVik.CoreModule.EventKeyboard.KeyDownAndUp, New quameVik.CoreModule.scEventKeyArgs(e))
        End If
    End Sub

    Private Sub TxtBoxFocus()
        txtInputBox.Focus()
    End Sub

    Private Sub frmKeyboardInput_MouseMove(sender As Object, e As MouseEventArgs)
        TxtBoxFocus()
    End Sub

    Private Sub lblHint_MouseMove(sender As Object, e As MouseEventArgs)
        TxtBoxFocus()
    End Sub
End Class
