Imports quameVik.Components
Imports quameVik.Android
Imports quameVik.Android.Symbol
Imports quameVik.Core
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Notification popup for one AirSocket. It listens to socket events only between load and
''' LoadEmptyFrm.
''' </summary>
Public Class frmFloatingNotify
    Inherits frmAirBase

#Region "Fields"

    Private frmPopGuid As frmFloatingEmptyGuide
    Private Socket As AirSocket

#End Region


#Region "Constructor"

    Public Sub New(ByVal socket As AirSocket)

        ' 此调用是设计器所必需的。

        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Socket = socket
        Me.Size = New Size(300, 320)
        Me.StartPosition = FormStartPosition.Manual
        Me.ShowInTaskbar = False
        Me.pnlNotify.Dock = DockStyle.Fill
        Me.pnlNoNotify.Dock = DockStyle.Fill
        Me.pnlNotify.AutoScroll = True
        Me.pnlNotify.Controls.Add(Me.lblDetail)
        Me.pnlNoNotify.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = "No notifications", .TextAlign = ContentAlignment.MiddleCenter})
        Me.pnlNotify.Visible = False
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(area.Right - Me.Width - 10, area.Bottom - Me.Height - 10)
        ' Disposed without a close (its owner's session ending), it lets go of the socket too.
        AddHandler Me.Disposed, Sub(s, e) LoadEmptyFrm()
    End Sub

    ''' <summary>
    ''' The notification opened from the list: its app, package and when it came.
    ''' </summary>
    Private lblDetail As New Label With {.Dock = DockStyle.Bottom, .Height = 60, .BackColor = Color.White}

#End Region

#Region "Public Methods"


    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        StartNotifyFloating()
        ' Each AddHandler here is matched by a RemoveHandler in LoadEmptyFrm. Keep the two lists
        ' in step, since a handler left attached keeps the socket holding this form and calling
        ' into it.
        AddHandler Socket.onNotify, AddressOf tbAirSocket_onNotify
        AddHandler Socket.onRemoveNotify, AddressOf tbAirSocket_onRemoveNotify
        AddHandler Socket.onImage, AddressOf Socket_onImage
        AddHandler Socket.PushFramePreviewEvent, AddressOf Socket_onPushFramePreview
        AddHandler Socket.onDisconnected, AddressOf tbAirSocket_onDisconnected
        AddHandler Socket.CallBack, AddressOf Socket_CallBack
    End Sub

    Private Sub LoadEmptyFrm()

        ' RemoveHandler detaches only when given the same AddressOf target that was added.
        RemoveHandler Socket.onNotify, AddressOf tbAirSocket_onNotify
        RemoveHandler Socket.onRemoveNotify, AddressOf tbAirSocket_onRemoveNotify
        RemoveHandler Socket.onImage, AddressOf Socket_onImage
        RemoveHandler Socket.PushFramePreviewEvent, AddressOf Socket_onPushFramePreview
        RemoveHandler Socket.onDisconnected, AddressOf tbAirSocket_onDisconnected
        RemoveHandler Socket.CallBack, AddressOf Socket_CallBack
        ' The empty guide StartNotifyFloating showed goes with the window (at sign-out too).
        HideFloatingNotify()
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        If Not pblnCancelClose Then LoadEmptyFrm()
    End Sub

    Private Shared mDicForms As New Dictionary(Of AirSocket, frmFloatingNotify)

    ''' <summary>
    ''' The floating notifications of the link socket (one a link), shown; from then on what the
    ''' phone posts floats here and its calls pop up.
    ''' </summary>
    Public Shared Function ShowFloating(socket As AirSocket) As frmFloatingNotify
        Dim frm As frmFloatingNotify = Nothing
        If Not mDicForms.TryGetValue(socket, frm) OrElse frm.IsDisposed Then
            ' Owned by the session's main window, it goes with it at sign-out.
            frm = New frmFloatingNotify(socket) With {.Owner = MainForm.Instance}
            mDicForms(socket) = frm
        End If
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' A call's state or a message from the phone pops up (frmMsgBase.ShowForm); a message is
    ''' listed here too.
    ''' </summary>
    Private Sub Socket_CallBack(sender As Object, e As AirEventArgs)
        Dim sms As AirSMS = TryCast(e.Msg, AirSMS)
        If sms IsNot Nothing Then tbAirSocket_onNotify(New AirNotify With {.ID = "sms-" & sms.MessageROWID, .Sku = sms.PhoneNumber, .NotifyType = AirNotifyType.Sms,
                                                                            .Name = If(String.IsNullOrEmpty(sms.Name), sms.PhoneNumber, sms.Name) & ": " & sms.Content})
        frmMsgBase.ShowForm(Socket, e)
    End Sub

    Private Sub StartNotifyFloating()
        frmPopGuid = New frmFloatingEmptyGuide
        ' The guide sits 40 px below the popup's top-left corner and is 160 x 60. For example, a
        ' popup at (100, 200) gives (100, 240, 160, 60).
        Dim rectGuid As Rectangle = New Rectangle(Me.Location.X, Me.Location.Y + 40, 160, 60)

        frmPopGuid.BringForm(rectGuid)
    End Sub

    Private Sub HideFloatingNotify()
        ' The null check allows repeated calls. Clearing the field makes the next
        ' StartNotifyFloating create a fresh guide.
        If frmPopGuid IsNot Nothing Then
            frmPopGuid.Close()
            frmPopGuid = Nothing
        End If
    End Sub
#End Region

#Region "Timer"

    Private Sub ChangeBackgroundImages()

    End Sub

#End Region

#Region "Event"

#Region "Socket Event"

    Private Sub tbAirSocket_onDisconnected(sender As Object, e As EventArgs)
        ' A lost connection closes the popup itself, on the window's thread (the link raises this
        ' on its own).
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf tbAirSocket_onDisconnected), sender, e)
            Return
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' A notification posted on the phone: it joins the list (newest on top) and the window
    ''' floats up over the others, unless do-not-disturb is on. Raised on the link's thread.
    ''' </summary>
    Private Sub tbAirSocket_onNotify(objAirNotify As AirNotify)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of AirNotify)(AddressOf tbAirSocket_onNotify), objAirNotify)
            Return
        End If
        HideFloatingNotify()
        Dim row As New Button With {.Dock = DockStyle.Top, .Height = 40, .Tag = objAirNotify, .Text = objAirNotify.Name & "  (" & objAirNotify.Sku & ")",
                                    .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleRight, .FlatStyle = FlatStyle.Flat}
        If Not String.IsNullOrEmpty(objAirNotify.IconPath) AndAlso IO.File.Exists(objAirNotify.IconPath) Then row.Image = Image.FromFile(objAirNotify.IconPath)
        AddHandler row.Click, AddressOf NotifyRow_Click
        Me.pnlNotify.Controls.Add(row)
        NotifyPanel_Changed(Me, EventArgs.Empty)
        ' Do not disturb (the main menu's setting, or the notification's own) holds the window back.
        If AirSetting.IsSilentMode OrElse objAirNotify.NoDisturb Then Return
        Me.TopMost = True
        Me.Show()
    End Sub

    ''' <summary>
    ''' Opens the clicked notification in the view below the list.
    ''' </summary>
    Private Sub NotifyRow_Click(sender As Object, e As EventArgs)
        Me.ShowNotify(CType(CType(sender, Control).Tag, AirNotify))
    End Sub

    ''' <summary>
    ''' Opens notify in the view below the list.
    ''' </summary>
    Public Sub ShowNotify(notify As AirNotify)
        Me.lblDetail.Tag = notify
        Me.lblDetail.Text = notify.Name & Environment.NewLine & notify.Sku & Environment.NewLine & notify.ID
    End Sub

    ''' <summary>
    ''' The list shows while it holds a notification, else the empty view with its guide.
    ''' </summary>
    Private Sub NotifyPanel_Changed(sender As Object, e As EventArgs)
        Dim blnAny As Boolean = Me.pnlNotify.Controls.OfType(Of Button)().Any()
        Me.pnlNotify.Visible = blnAny
        Me.pnlNoNotify.Visible = Not blnAny
    End Sub

    ''' <summary>
    ''' The phone removed a notification (e.Msg is its id): it leaves the list and the view.
    ''' </summary>
    Private Sub tbAirSocket_onRemoveNotify(sender As Object, e As AirEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(Of AirEventArgs)(AddressOf tbAirSocket_onRemoveNotify), sender, e)
            Return
        End If
        For Each row As Button In Me.pnlNotify.Controls.OfType(Of Button)().Where(Function(b) CType(b.Tag, AirNotify).ID = CStr(e.Msg)).ToList()
            Me.pnlNotify.Controls.Remove(row)
            row.Dispose()
        Next
        If TypeOf Me.lblDetail.Tag Is AirNotify AndAlso CType(Me.lblDetail.Tag, AirNotify).ID = CStr(e.Msg) Then
            Me.lblDetail.Tag = Nothing
            Me.lblDetail.Text = ""
        End If
        NotifyPanel_Changed(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The icon of an app (e.Key is its package) for its notifications.
    ''' </summary>
    Private Sub Socket_onImage(sender As Object, e As AirImageArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(Of AirImageArgs)(AddressOf Socket_onImage), sender, e)
            Return
        End If
        For Each row As Button In Me.pnlNotify.Controls.OfType(Of Button)().Where(Function(b) CType(b.Tag, AirNotify).Sku = e.Key)
            row.Image = e.Image
        Next
    End Sub

    Private Sub Socket_onPushFramePreview(sender As Object, e As EventArgs)
    End Sub

    Private Sub Preview_Stopped(sender As Object, e As EventArgs)
    End Sub
#End Region


#End Region

End Class
