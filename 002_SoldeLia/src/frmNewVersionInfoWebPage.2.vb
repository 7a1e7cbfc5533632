' Shows a web page in an embedded browser and lets the user drag the form by its surface. The
' constructor stores the URL, and InitControls later builds the browser inside pnlContainer and
' navigates to that URL, so the URL must be set before InitControls runs. A navigation error goes
' to GoToSNSWebPage, and the link label opens the forum address.
Imports System.Threading
Imports quameVik.Android
Imports Helper
Imports quameVik.Components
Imports quameVik.Core
Imports System.Resources
Imports AirDroid_CefSharp.WinForms
Public Class frmNewVersionInfoWebPage
    Private WithEvents wbFeedback As tbWebBrowserEx
    ''' <summary>
    ''' Holds the page URL taken from the constructor; it is read once, when InitWebBrowser starts
    ''' navigation.
    ''' </summary>
    Private mstrInFeedback As String

    Public Sub New(ByVal strUrl As String)
        InitializeComponent()
        Me.mstrInFeedback = strUrl
    End Sub

    ''' <summary>
    ''' The base setup runs first, and then the browser is created to fill pnlContainer.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        wbFeedback = New tbWebBrowserEx(Me.pnlContainer)
        wbFeedback.Dock = DockStyle.Fill
        Me.InitWebBrowser(wbFeedback)

        Me.InitMouseMove()
    End Sub

    ''' <summary>
    ''' The context menu is turned off, and navigation starts before the event handlers are
    ''' attached.
    ''' </summary>
    Private Sub InitWebBrowser(ByVal wb As tbWebBrowserEx)
        wb.IsWebBrowserContextMenuEnabled = False
        wb.NavigateUrl(Me.mstrInFeedback)
        AddHandler wb.DocumentCompleted, AddressOf wbNavigate_DocumentCompleted
        AddHandler wb.Navigating, AddressOf wbNavigate_Navigating
        AddHandler wb.NewMessage, AddressOf WebBrowser_NewMessage
        AddHandler wb.Error, AddressOf wbNavigate_Error
    End Sub

    Private Sub frmFeedback_Shown(sender As Object, e As EventArgs) Handles Me.Load, Me.Shown

    End Sub

    Private Sub wbNavigate_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

    End Sub

    Private Sub WebBrowser_NewMessage(sender As tbWebBrowser, message As String)

    End Sub

    Private Sub AutoLogin(ByVal handler As ParameterizedThreadStart, ByVal objParas As Object)

    End Sub

    Private Sub AutoLoginManageAccount(ByVal objObject As Object)

    End Sub

    Private Sub wbNavigate_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs)
    End Sub

    ''' <summary>
    ''' Every navigation error, whatever its kind, goes to the same fallback.
    ''' </summary>
    Private Sub wbNavigate_Error(sender As Object, e As quameVik.Components.WebBrowserNavigateErrorEventArgs)
        Me.GoToSNSWebPage()
    End Sub

    Private Sub GoToSNSWebPage()
    End Sub

    Private Sub ShowFail()

    End Sub

    Private Sub lblInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblInfo.LinkClicked
        quameVik.Core.Operation.Open(New Uri(quameVik.Core.Operation.urlForumBBS))
    End Sub

    Private Sub OnUserInfoRefresh()

    End Sub

#Region " InitMouseMove "

    Private Sub InitMouseMove()
        AddHandler Me.MouseDown, AddressOf frmAbout_MouseDown
        AddHandler Me.MouseMove, AddressOf frmAbout_MouseMove
        AddHandler Me.MouseUp, AddressOf frmAbout_MouseUp
    End Sub

    ''' <summary>
    ''' Holds the cursor position relative to the form at the left-button press; bolCanMove stays
    ''' true until any button is released.
    ''' </summary>
    Private pntStart As System.Drawing.Point
    Private bolCanMove As Boolean

    Private Sub frmAbout_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            pntStart = e.Location
            bolCanMove = True
            Me.Cursor = Cursors.SizeAll
        End If
    End Sub

    Private Sub frmAbout_MouseMove(sender As Object, e As MouseEventArgs)
        If bolCanMove Then
            Dim moveX = pntStart.X
            Dim moveY = pntStart.Y
            ' The form moves by the cursor's offset from the press point. For example, a press at
            ' (10,5) on a form at (200,100) followed by a move to (30,15) places the form at
            ' (220,110).
            Me.SetDesktopLocation(Me.Location.X + e.X - moveX, Me.Location.Y + e.Y - moveY)
        End If
    End Sub

    Private Sub frmAbout_MouseUp(sender As Object, e As MouseEventArgs)
        ' Releasing any button ends the drag and restores the cursor.
        bolCanMove = False
        pntStart = Nothing
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region
End Class
