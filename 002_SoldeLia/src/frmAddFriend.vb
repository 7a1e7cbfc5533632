' Shows a dialog that either adds a friend by email or sends an invite, then posts the request to
' the server on a background thread. The constructor stores the mode and parent key, and
' InitControls and SetInterface use them to build and lay out the form. OK or Enter runs OnOK,
' which checks the address and starts ThreadAddFriend or ThreadInviteFriend. Those threads report
' back through OnAddFailed or OnSuccessClose, which marshal onto the UI thread with BeginInvoke.
Imports System.Threading
Imports System.Web
Imports SoldeLia.MainForm
Imports quameVik.Android

Partial Public Class frmAddFriend
    Inherits frmPngBase

#Region "Declaration"

    ''' <summary>
    ''' Fixed by the constructor. It chooses the title and button text in InitControls, the worker
    ''' thread in OnOK and the default failure text.
    ''' </summary>
    Private stType As AirAddFriendType 'Account 账号相关信息   AddFriend 添加好友    
    ''' <summary>
    ''' Parent key passed to GetXMLParamByKey on both request paths. The add path takes it as the
    ''' thread argument, while the invite path reads this field directly.
    ''' </summary>
    Private xmlParent As AirModelKey
    Private _mail As String = "" '邮件
    Private _nickName As String = "" '昵称
#End Region

#Region "Property"

    Public Property Mail As String
        Set(value As String)
            ' Copied into the text box only in invite mode, where InitControls disables txtMail,
            ' so the caller must supply the address. In other modes only the field changes.
            _mail = value
            If stType = AirAddFriendType.ADD_FRIENDS_INVITE Then txtMail.Text = value
        End Set
        Get
            Return _mail
        End Get
    End Property

    Public Property NickName As String
        Set(value As String)
            _nickName = value
        End Set
        Get
            Return _nickName
        End Get
    End Property

#End Region

    ''' <summary>
    ''' stType must be assigned before InitControls runs, because InitControls branches on it.
    ''' SetInterface then places the controls that InitControls styled.
    ''' </summary>
    Public Sub New(ByVal type As AirAddFriendType, ByVal parentModel As AirModelKey)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.stType = type
        Me.xmlParent = parentModel
        InitControls()
        SetInterface()
    End Sub

#Region "Methods"

    '初始化控件
    Protected Overrides Sub InitControls()
        '' 设置标题图标
        MyBase.InitControls()
        txtMail.HintForeColor = Color.Silver
        txtMail.HintText = Localization.Words.hintInputEmail
        txtMail.BorderColor = ColorTranslator.FromHtml("#c6c6c6")
        txtMail.Font = UIGlobal.FontGlobal
        txtMail.Padding = New Padding(5)
        ' 设置标题
        Select Case stType
            Case AirAddFriendType.ADD_FRIENDS_ACCOUNT
            Case AirAddFriendType.ADD_FRIENDS_SEARCH
            Case AirAddFriendType.ADD_FRIENDS_INVITE
                picAirdroid.Visible = False
                lblAddFriend.Visible = True
                lblAddFriend.Text = Localization.Words.titleInviteFriends
                btnOK.Text = Localization.Words.btnInvite
                txtMail.Enabled = False
        End Select
        picLoading.Visible = False
    End Sub


    '设置界面
    Protected Overrides Sub SetInterface()
        lblErrInfo.ForeColor = Color.FromArgb(105, 105, 105)
        lblErrInfo.Font = UIGlobal.FontGlobal
        lblErrInfo.Location = New Point(111, 296)
        lblErrInfo.Size = New Size(180, 83)
        lblAddFriend.Font = UIGlobal.FontNickBig
        lblAddFriendInfo.Font = UIGlobal.FontSmall
        btnclose.Location = New Point(320, 23)
        btnclose.BackColorF = CommonFuntions.GetColorFormARGB(255, 250, 250, 250)
        btnclose.BackColorL = CommonFuntions.GetColorFormARGB(255, 50, 190, 223)
        btnOK.Location = New Point(111, 229)
        btnCancel.Location = New Point(211, 229)
        txtMail.Location = New Point(111, 169)
        txtMail.Width = 200


        ' German and French get wider buttons, and Cancel is moved 9 pixels right of OK. For
        ' example, in French Cancel's left edge is 111 + 75 + 9 = 195. Other locales keep Cancel
        ' at 211, leaving a 27-pixel gap after OK, which ends at 184.
        Select Case Controller.g_locale
            Case "de"
                btnOK.Size = New Size(94, 45)
                btnCancel.Size = New Size(94, 45)
                btnCancel.Location = New Point(
                    btnOK.Left + btnOK.Width + 9,
                    btnCancel.Top)
            Case "fr"
                btnOK.Size = New Size(75, 45)
                btnCancel.Size = New Size(113, 45)
                btnCancel.Location = New Point(
                    btnOK.Left + btnOK.Width + 9,
                    btnCancel.Top)
            Case Else
                btnOK.Size = New Size(73, 45)
                btnCancel.Size = New Size(73, 45)
        End Select

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        OnOK()
    End Sub

    ''' <summary>
    ''' An invalid address does nothing and shows no message. A valid one is stored in the shared
    ''' client context before either thread starts. Any mode other than account, including search,
    ''' takes the invite path.
    ''' </summary>
    Private Sub OnOK()
        If CommonFuntions.IsValidEmail(txtMail.Text) Then
            ClientContext.g_acdInstance.mail = txtMail.Text
            picLoading.Visible = True
            Thread.Sleep(100)
            If stType = AirAddFriendType.ADD_FRIENDS_ACCOUNT Then
                Call New Thread(AddressOf Me.ThreadAddFriend).Start(xmlParent)
            Else
                Call New Thread(AddressOf Me.ThreadInviteFriend).Start()
            End If
        End If
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtMail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMail.KeyDown
        ' Any key press clears the previous error text, and Enter submits the same way the OK
        ' button does.
        lblErrInfo.Text = ""
        If e.KeyCode = Keys.Enter Then
            OnOK()
        End If
    End Sub

    Private Sub ThreadAddFriend(ByVal obj As Object)
        ' If the parent key is Nothing, the method returns without a report, so the loading image
        ' stays visible.
        Dim xmlParent As AirModelKey = DirectCast(obj, AirModelKey)
        If xmlParent Is Nothing Then Return
        Dim xmlType As AirModelKey = AirModelKeyCollection.XML.GetKey("XML.ADD_FRIEND")
        Dim xmlKeyCollection As XmlKeyCollection = xmlType.GetCollection()
        xmlKeyCollection.GetKey("ID").Value = CommonFuntions.GetAirId()
        ' Invoke runs the read on the UI thread and blocks until it returns the trimmed address.
        ' This is how the worker thread reads the text box.
        xmlKeyCollection.GetKey("MAIL").Value = CStr(Me.Invoke(New Func(Of String)(Function() txtMail.Text.Trim)))
        Dim strResXml As String = CommonFuntions.SendAirdroidPostServer(CommonFuntions.GetXMLParamByKey(xmlParent, xmlType))
        Dim dic As Dictionary(Of String, String) = CommonFuntions.ParsingQueryString(strResXml)
        ' An unparsed reply counts as a failure here, as it does on the invite path.
        If dic Is Nothing Then
            OnAddFailed(Localization.Words.sAdd)
        ElseIf dic.ContainsKey("result") Then
            If dic("result") = "error" Then
                If dic.ContainsKey("msg") Then
                    OnAddFailed(dic("msg"))
                Else
                    OnAddFailed(Localization.Words.sAdd)
                End If
            Else
                OnSuccessClose()
            End If
        End If
    End Sub

    Private Sub ThreadInviteFriend(ByVal obj As Object)
        If Thread.CurrentThread Is Nothing Then
            Return
        End If

        ' This request sets only the ID key. It gets no mail value from the text box, unlike the
        ' add path.
        Dim xmlType As AirModelKey = AirModelKeyCollection.XML.GetKey("XML.Invite")
        Dim xmlKeyCollection As XmlKeyCollection = xmlType.GetCollection()
        xmlKeyCollection.GetKey("ID").Value = CommonFuntions.GetAirId()
        Dim strResXml As String = CommonFuntions.SendAirdroidPostServer(CommonFuntions.GetXMLParamByKey(xmlParent, xmlType))
        Dim dic As Dictionary(Of String, String) = CommonFuntions.ParsingQueryString(strResXml)
        Controller.MyDebug(strResXml)
        ' For invites, a reply that cannot be parsed is reported as a failure.
        If dic Is Nothing Then
            OnAddFailed(Localization.Words.sInviteFailed)
        ElseIf dic.ContainsKey("result") Then
            If dic("result") = "error" Then
                If dic.ContainsKey("msg") Then
                    OnAddFailed(dic("msg"))
                Else
                    OnAddFailed(Localization.Words.sInviteFailed)
                End If
            Else
                OnSuccessClose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both modes do the same thing: BeginInvoke queues the update on the UI thread without
    ''' blocking the worker, shows the server message or fallback text, and hides the loading image.
    ''' </summary>
    Private Sub OnAddFailed(ByVal strMsg As String)
        If stType = AirAddFriendType.ADD_FRIENDS_ACCOUNT Then
            Me.BeginInvoke(Sub()
                               lblErrInfo.Text = strMsg
                               picLoading.Visible = False
                           End Sub)
        Else
            Me.BeginInvoke(Sub()
                               lblErrInfo.Text = strMsg
                               picLoading.Visible = False
                           End Sub)
        End If

    End Sub

    Private Sub OnSuccessClose()
        ' Closing with an OK result goes through BeginInvoke, because this runs on a worker
        ' thread, and lets the caller tell success apart from the Cancel results set by the close
        ' buttons.
        Me.BeginInvoke(Sub()
                           Me.DialogResult = DialogResult.OK
                           Me.Close()
                       End Sub)
    End Sub

#End Region

End Class
