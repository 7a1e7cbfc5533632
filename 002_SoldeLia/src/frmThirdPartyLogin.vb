' Shows a login window that hosts the browser control wbLogin. ShowThirdPartyLogin keeps a single
' instance in a static slot and recreates it once it is disposed. It disposes the window when the
' caller's form is disposed, and it defers the rest to the caller's Load event. There, InitLogin
' wires the browser's events, sets the start page for the chosen type, binds the child mouse
' handlers and sets the font, and then the window is shown modally. ShowLoadingMask injects a
' script that lays a full-page loading overlay over the current page.
Imports quameVik.Components
Imports selbeLia

Public Class frmThirdPartyLogin

    Protected Overrides Sub SetInterface()
    End Sub

    Protected Overrides Sub BeforeFormShow()
    End Sub

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

        If DesignMode Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Handlers are added to mParamForm on every call, even when the instance is reused. Two calls
    ''' for the same parent therefore run InitLogin and ShowDialog twice on its Load.
    ''' </summary>
    Public Shared Sub ShowThirdPartyLogin(ByVal mParamForm As System.Windows.Forms.Form, thirdPartyType As ThirdPartyType)

        ' Because the method is Shared, this static local is one slot shared by all callers.
        Static mForm As frmThirdPartyLogin

        If mForm Is Nothing OrElse mForm.IsDisposed Then
            mForm = New frmThirdPartyLogin

            ' This is attached only when a new instance is created, so each instance gets it once.
            ' The handler disposes whatever sender s it is given.
            AddHandler mForm.XCrlxW4Gcvf, Sub(s)
                                              s.Dispose()
                                          End Sub
        End If

        ' The IsDisposed guard skips a window that the XCrlxW4Gcvf handler or the user has already
        ' disposed.
        AddHandler mParamForm.Disposed, Sub()
                                            If mForm IsNot Nothing AndAlso Not mForm.IsDisposed Then
                                                mForm.Dispose()
                                            End If
                                        End Sub

        ' Load fires once, before a form is first shown, so a parent that is already showing never
        ' runs this handler. ShowDialog blocks inside the handler, so the parent finishes loading
        ' only after the login window closes.
        AddHandler mParamForm.Load, Sub()
                                        mForm.InitLogin(thirdPartyType)
                                        mForm.ShowDialog()
                                    End Sub
    End Sub

    ''' <summary>
    ''' Handlers are added and never removed, so a second InitLogin on the same instance makes each
    ''' browser handler run twice.
    ''' </summary>
    Private Sub InitLogin(loginType As ThirdPartyType)

        AddHandler wbLogin.DOM.Navigating, AddressOf wbLogin_Navigating
        AddHandler wbLogin.DOM.LinkClicked, AddressOf lblInfo_LinkClicked
        AddHandler wbLogin.DOM.HkAgx8yVvn, AddressOf ShowLoadingMask
        AddHandler wbLogin.DOM.LoadCompleted, AddressOf wbLogin_LoadCompleted
        AddHandler wbLogin.DOM.Navigated, AddressOf wbLogin_Navigated

        ' Only google sets a start page. Other types leave wbLogin.Url as it was.
        If loginType = ThirdPartyType.google Then
            wbLogin.Url = "https://mail.google.com/mail/u/0/#inbox"
        End If

        BindMouseEvents(Me)

        Font = L2wlx44ESc4.u8OlxOl9RD()
    End Sub


    ''' <summary>
    ''' The overlay is a div with id loadingDiv, positioned absolutely over the whole page at
    ''' z-index 999 with 10% top padding. It holds loadingHtml and is appended to document.body.
    ''' </summary>
    Private Sub ShowLoadingMask()
        Dim loadingHtml = "<div class=""animated-background facebook"">" & "<div class=""background-masker header-bottom""></div>" & "</div>"
        ' loadingHtml is spliced into a single-quoted script string, so it must contain no single
        ' quotes or line breaks. Each call appends another div with the same id.
        Dim code As String = "var node = document.createElement(""div"");node.id = ""loadingDiv"";node.style.cssText = 'position:absolute;top:0;left:0;width:100%;height:100%;padding-top:10%;z-index:999';node.innerHTML = '" & loadingHtml & "';document.body.appendChild(node);"
        wbLogin.DOM.KZWgsSg8of(code)
    End Sub


    ''' <summary>
    ''' Like the base window's binding, this covers nested controls but not the form's own surface.
    ''' </summary>
    Private Sub BindMouseEvents(ByVal parent As System.Windows.Forms.Control)
        For Each item In parent.Controls

            AddHandler CType(item, System.Windows.Forms.Control).MouseDown, AddressOf OnChildMouseDown
            AddHandler CType(item, System.Windows.Forms.Control).MouseUp, AddressOf OnChildMouseUp
            AddHandler CType(item, System.Windows.Forms.Control).MouseMove, AddressOf OnChildMouseMove

            If item.HasChildren Then
                BindMouseEvents(CType(item, System.Windows.Forms.Control))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Down and move both go to MoveForm, and up goes to RestoreSmallState.
    ''' </summary>
    Private Sub OnChildMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MoveForm()
    End Sub

    Private Sub OnChildMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RestoreSmallState()
    End Sub

    Private Sub OnChildMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MoveForm()
    End Sub


    Private Sub ReloadLogin()
    End Sub


    Private Sub wbLogin_LoadCompleted(ByVal sender As Object, ByVal e As System.EventArgs)

        ' This guards against a page with no address before ToString is called on it.
        If wbLogin.Url Is Nothing Then Exit Sub

        Dim mUrl As String = wbLogin.Url.ToString
        Dim host As String = wbLogin.Host()
    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub OnBrowserMessage(ByVal browser As tbWebBrowser, ByVal message As String)

    End Sub

    Private Sub wbLogin_Navigating(ByVal sender As Object, ByVal e As WebNavigatingEventArgs)

        Dim tup = wbLogin.GetRequestInfo()

    End Sub

    Private Sub wbLogin_LoadError(ByVal sender As Object, ByVal e As LoadErrorEventArgs)

    End Sub

    Private Sub lblInfo_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub wbLogin_Navigated(ByVal sender As Object, ByVal e As WebNavigatedEventArgs)

    End Sub

End Class
