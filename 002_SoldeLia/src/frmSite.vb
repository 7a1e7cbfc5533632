' Shows a web page inside a form. The constructor builds a browser control with its context menu
' and shortcuts turned off, points it at the given URL, and adds it on top of the form's designer
' controls.
Imports quameVik.CoreFoundation
Imports quameVik.Components
Imports quameVik.Android
Imports System.Web
Imports quameVik.Core

Public Class frmSite

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below attach once the control is assigned in
    ''' the constructor.
    ''' </summary>
    Private WithEvents wbWeb As tbWebBrowserEx

    Private gTrans As quameVik.CoreFoundation.LanguageInterface
    Private blnExit As Boolean

    Private strInfo As String

    ''' <summary>
    ''' Re-exposes the base form's current user through a property typed as AirUser.
    ''' </summary>
    Private Shadows ReadOnly Property CurrentUser As AirUser
        Get
            Return MyBase.CurrentUser
        End Get
    End Property

    Sub New(ByVal mApplication As quameVik.Components.IApplication, ByVal strUrl As String)
        MyBase.New()

        ' This must run first so the designer controls exist before the browser is added beside
        ' them.
        Me.InitializeComponent()

        Me.gTrans = LanguageInterface.Instance()

        Me.wbWeb = New tbWebBrowserEx
        ' Docking to the top stretches the control to the form's width, so only the height setting
        ' has a lasting effect.
        Me.wbWeb.Dock = DockStyle.Top
        Me.wbWeb.Width = 178
        Me.wbWeb.Height = 60
        Me.wbWeb.BackColor = Color.Black
        Me.wbWeb.IsWebBrowserContextMenuEnabled = False
        Me.wbWeb.WebBrowserShortcutsEnabled = False

        ' A malformed or relative URL string makes the Uri constructor throw, and the form is then
        ' not created.
        Me.wbWeb.Url = New Uri(strUrl)

        Me.Controls.Add(Me.wbWeb)
        Me.wbWeb.BringToFront()
        Me.Refresh()
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

    End Sub

    Private Sub wbWeb_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles wbWeb.Navigated

    End Sub

    Private Sub wbWeb_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles wbWeb.Navigating

    End Sub

    Private Sub wbWeb_NavigateError(sender As Object, e As WebBrowserNavigateErrorEventArgs) Handles wbWeb.NavigateError

    End Sub

    Private Sub StartSession()

    End Sub

    Private Sub lblInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblInfo.LinkClicked

    End Sub

    Private Sub LoadHtml()

    End Sub

    Private Sub wbWeb_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbWeb.DocumentCompleted

    End Sub
End Class
