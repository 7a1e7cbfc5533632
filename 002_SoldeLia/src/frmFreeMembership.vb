' A membership window reached through the shared Instance property, which hands out one live
' window and builds a new one after the old one is disposed. On setup it asks the account server
' for the membership on a pool thread and marshals the answer back with BeginInvoke to show the
' plan and device limit. The get button repeats that path with a free-membership request first. A
' timer makes the hint label blink, and it is switched off when the window closes.
Imports quameVik.Android
Imports quameVik.CoreModule

Public Class frmFreeMembership

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>The one membership window; a closed one is made again.</summary>
    Public Shared ReadOnly Property Instance As frmFreeMembership
        Get
            ' Static keeps the reference across calls of this shared property; Close disposes a
            ' shown form, so the next call builds a fresh one.
            Static instanceValue As frmFreeMembership
            If instanceValue Is Nothing OrElse instanceValue.IsDisposed Then
                instanceValue = New frmFreeMembership()
            End If
            Return instanceValue
        End Get
    End Property

#Region "事件的传递"

#Region "UI"

    ''' <summary>The texts, then the account's membership as the account server tells it.</summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.Text = LNG("会员", "Membership")
        Me.btnGet.Text = LNG("获取会员", "Get membership")
        ' False only reads the current membership without asking for one.
        ReadMembership(False)
    End Sub

    ''' <summary>
    ''' Asks the account server on a pool thread (with blnGet for a membership first, the purchase
    ''' path), then shows what it answered; the loading picture shows meanwhile.
    ''' </summary>
    Private Sub ReadMembership(blnGet As Boolean)
        picLoading.Visible = True
        ' Disabled while a request is pending so no second one starts; ShowMembership enables it
        ' again only for an unpaid account.
        btnGet.Enabled = False
        ' Read once on the UI thread so the worker and ShowMembership use the same socket and its
        ' User.
        Dim socket As AirSocket = Master.Socket
        Threading.ThreadPool.QueueUserWorkItem(
            Sub(o)
                ' AndAlso skips the call when there is no socket (ok is False), and If evaluates
                ' only the chosen request.
                Dim ok As Boolean = socket IsNot Nothing AndAlso If(blnGet, socket.GetFreeMembership(), socket.GetMembership())
                ' A window closed while the request ran has no handle for BeginInvoke, so the
                ' answer is dropped.
                If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
                Me.BeginInvoke(New MethodInvoker(Sub() ShowMembership(socket, blnGet, ok)))
            End Sub)
    End Sub

    ''' <summary>The account's plan (paid only with VipType 1) and device limit; a refused get says so.</summary>
    Private Sub ShowMembership(socket As AirSocket, blnGet As Boolean, ok As Boolean)
        picLoading.Visible = False
        Dim user As AirUser = If(socket Is Nothing, Nothing, socket.User)
        ' A plain read that failed, or a missing user, shows only the error text, and btnGet stays
        ' disabled. A refused get still shows the current plan below a note. For example, blnGet
        ' True, ok False, VipType 0 and MaxDeviceCount 2 give the note, then "Unpaid: free
        ' account, up to 2 devices".
        If user Is Nothing OrElse Not (ok OrElse blnGet) Then
            lblHimt.Text = LNG("无法读取会员信息", "The membership could not be read")
            Return
        End If
        ' Any VipType other than 1, including 0, is shown as unpaid.
        Dim paid As Boolean = user.VipType = 1
        Dim state As String = If(paid, LNG("会员：最多 {0} 台设备", "Member: up to {0} devices"), LNG("未付费：免费账号，最多 {0} 台设备", "Unpaid: free account, up to {0} devices"))
        lblHimt.Text = If(blnGet AndAlso Not ok, LNG("未获得会员（未付费）。", "No membership was granted (not paid).") & vbCrLf, "") & String.Format(state, user.MaxDeviceCount)
        btnGet.Enabled = Not paid
    End Sub

    Private Sub FreeBasegFormDoubleClick()
    End Sub

    Private Sub SkbtnGet_Click(sender As Object, e As EventArgs) Handles btnGet.Click
        ReadMembership(True)
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub _BaseFormMouseDown(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseDown

    End Sub

    Private Sub _BaseFormMouseUp(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseUp

    End Sub

    Private Sub FrmBasgFormMouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub PicImg_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Tm_Tick(sender As Object, e As EventArgs) Handles tmrHimt.Tick
        ' Flipping visibility on each tick makes the hint blink at the timer's interval.
        Me.lblHimt.Visible = Not Me.lblHimt.Visible
    End Sub

    Private Sub FreeMembershipFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the blinking so Tick no longer touches the label of a closing window.
        Me.tmrHimt.Enabled = False
    End Sub

    Private Sub BaseFormDoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
    End Sub

#End Region

#End Region

End Class
