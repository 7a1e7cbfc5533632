' Shows the current user's avatar inside an embedded browser that loads a local page, avator.htm,
' from the application folder. The constructor subscribes to the user's file-transfer event, and
' BeforeFormClose unsubscribes. Each transfer is marshalled to the UI thread, where the avatar
' bitmap is reloaded and pushed into the page. The page sends back text messages: "Cancel" closes
' the form and "Yes" reloads the avatar.
Imports System.IO

''' <summary>
''' 修改头像
''' </summary>
''' <remarks></remarks>
Partial Public Class frmAvatorEdit : Inherits frmPngBase

#Region " Properties "

    Private WithEvents wbAvator As quameVik.Components.tbWebBrowserEx

    ''' <summary>
    ''' Backed by _Avatar, which only SetOriginPhoto assigns; it stays Nothing until a load
    ''' succeeds.
    ''' </summary>
    Public ReadOnly Property Avatar() As Image

    Private ReadOnly Property mUser() As quameVik.Android.AirUser

    Private mApplication As quameVik.Components.IApplication

#End Region

    Public Sub New(ByVal mApplication As quameVik.Components.IApplication, ByVal strOriginAvatorPath As String)
        MyBase.New()

        Me.InitializeComponent()
        Me.mApplication = mApplication
        Me.wbAvator = New quameVik.Components.tbWebBrowserEx()
        Me.InitWebBrowser(Me.wbAvator)
        Me.pnlContainer.Controls.Add(Me.wbAvator)

        Me.mUser = mApplication.Client.User

        ' Removing first means the handler is attached exactly once, because removing an absent
        ' handler does nothing.
        RemoveHandler Me.mUser.FileTransfer, AddressOf Me.OnFileTransfer
        AddHandler Me.mUser.FileTransfer, AddressOf Me.OnFileTransfer

        ' The file URL is path-encoded so that characters such as spaces in the startup folder
        ' stay valid.
        Me.wbAvator.Navigate(System.Web.HttpUtility.UrlPathEncode("file:///" + Application.StartupPath + "/avator.htm"))

    End Sub

    ''' <summary>
    ''' Detaching here stops the user object from calling into this form after it has closed.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        RemoveHandler Me.mUser.FileTransfer, AddressOf Me.OnFileTransfer
        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

    Private Sub InitWebBrowser(ByVal wb As quameVik.Components.tbWebBrowserEx)
        wb.ScriptErrorsSuppressed = True
        wb.Dock = DockStyle.Fill
        wb.AllowWebBrowserDrop = False
        wb.IsWebBrowserContextMenuEnabled = False
        wb.EnableSelection(False)

        AddHandler wb.Navigating, AddressOf Me.wbChat_Navigating

        AddHandler wb.NewMessage, AddressOf Me.WebBrowser_NewMessage
    End Sub

    Private Sub wbChat_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)

    End Sub

    Private Sub WebBrowser_NewMessage(ByVal sender As quameVik.Components.tbWebBrowser, ByVal message As String)
        ' Matching is exact and case-sensitive, and any other message is ignored.
        Select Case message
            Case "Cancel"
                Me.OnCancel()
            Case "Yes"
                Me.RefreshWeb()
        End Select
    End Sub

    Private Sub OnCancel()
        ' Nothing converts to DialogResult.None.
        Me.DialogResult = Nothing
        Me.CloseForm()
    End Sub

    Private Sub SetOriginPhoto()
        Try
            ' Any failure is swallowed, so the page keeps the previously shown image.
            Dim strdataurl = Me.mApplication.Client.GetCurrentUserAvatar()
            Me._Avatar = New Bitmap(strdataurl)
            Me.wbAvator.SetImageSource(Me._Avatar)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnclose.Click
        Me.CloseForm()
    End Sub

    Private Sub btnmini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmini.Click
        Me.MinimizeForm()
    End Sub

    Private Sub OnFileTransfer(ByVal sender As Object, ByVal e As quameVik.Android.AirFileArgs)
        ' Invoke blocks the thread raising the event until the reload finishes on the UI thread.
        Me.Invoke(New MethodInvoker(AddressOf Me.SetOriginPhoto))
    End Sub

    ''' <summary>
    ''' Returns True only for the 1, 4 and 8 bpp indexed formats, which GDI+ cannot open with
    ''' Graphics.FromImage.
    ''' </summary>
    Private Shared Function IsPixelFormatIndexed(ByVal imgPixelFormat As System.Drawing.Imaging.PixelFormat) As Boolean
        Select Case imgPixelFormat
            Case _
                System.Drawing.Imaging.PixelFormat.Format1bppIndexed, _
                System.Drawing.Imaging.PixelFormat.Format4bppIndexed, _
                System.Drawing.Imaging.PixelFormat.Format8bppIndexed

                Return True
        End Select
        Return False
    End Function

    Private Sub frmAvatorEdit_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' "Yes" does nothing more than reload the avatar from the client.
    ''' </summary>
    Private Sub RefreshWeb()
        Me.SetOriginPhoto()
    End Sub

End Class
