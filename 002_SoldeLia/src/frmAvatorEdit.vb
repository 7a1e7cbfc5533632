' A form that receives a user's avatar image and shows its size, while watching an embedded
' browser that is expected to stay on local addresses. Its browser and downloader handlers queue
' their work onto the form's UI thread with BeginInvoke. When a download is reported,
' ShowAvatorSize reads the image into NewImage, which the Avatar property then exposes to the
' caller. On close, and when the download completes, ReleaseBrowser detaches the browser's
' handlers so that the browser stops calling into the form.
Imports quameVik.Components
Imports quameVik.Android
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Windows.Forms

Public Class frmAvatorEdit
    Inherits frmPngBase

    ''' <summary>
    ''' IsPixelFormatIndexed scans this list, and a format counts as indexed only if it equals one
    ''' of these entries.
    ''' </summary>
    Private Shared IndexedPixelFormats As PixelFormat() = {PixelFormat.Undefined, PixelFormat.Undefined, PixelFormat.Format16bppArgb1555, PixelFormat.Format1bppIndexed, PixelFormat.Format4bppIndexed, PixelFormat.Format8bppIndexed}

    Private mApplication As SoldeLia.IApplication
    ''' <summary>
    ''' Stays Nothing until ShowAvatorSize runs, and is returned unchanged by Avatar.
    ''' </summary>
    Private NewImage As Image

    Sub New(ByVal mApplication As SoldeLia.IApplication, ByVal strOriginAvatorPath As String)
        Me.InitializeComponent()
        Me.mApplication = mApplication
        Me.AirUser = Me.mApplication.AirUser
        Me.OriginAvatorPath = strOriginAvatorPath

    End Sub
    Public ReadOnly Property Avatar As Image
        Get
            Return Me.NewImage
        End Get
    End Property
    Private ReadOnly Property AirUser As quameVik.Android.AirUser
    Private OriginAvatorPath As String
    ''' <summary>
    ''' The base logic runs first, and then the browser handlers are detached so that no browser
    ''' event reaches a closing form.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)


        ReleaseBrowser(Me.CtlBrowser)
    End Sub
    Private Sub ReleaseBrowser(ByVal browser As tbWebBrowserEx)
        ' Removing a handler that was never added does nothing, and any exception here is
        ' swallowed so that closing and completion can go on.
        Try
            RemoveHandler browser.StatusTextChanged, AddressOf Me.ShowAvatorSize

            RemoveHandler browser.Navigating, AddressOf Me.CtlBrowser_Navigating
            RemoveHandler browser.Navigated, AddressOf Me.CtlBrowser_Navigated
            RemoveHandler browser.DocumentCompleted, AddressOf Me.CtlBrowser_DocumentCompleted
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CtlBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        ' The URL is decoded so that escaped characters compare literally, and the check is a
        ' substring test, so any address containing the local prefix passes.
        Dim url = HttpUtility.UrlDecode(e.Url.AbsoluteUri)
        If Not url.Contains("http://localhost/") Then



            Me.mApplication.ShowExceptionMessageBox(Me, LanguageTextHelper.GetText("avator_edit_ready_exception"), "", LanguageTextHelper.GetText("avator_edit_ready_exception_info"))
        End If
    End Sub
    Private Sub CtlBrowser_Navigated(ByVal sender As tbWebBrowser, ByVal url As String)
    End Sub
    Private Sub CtlBrowser_DocumentCompleted()
    End Sub
    Private Sub LoadEditor()
    End Sub
    Private Sub Editor_Changed(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub UserAvatorDownloader_Completed(ByVal sender As Object, ByVal e As EventArgs)
        Try

            ' This is queued onto the UI thread, and a failing BeginInvoke, for example after the
            ' form's handle is gone, is ignored.
            Me.BeginInvoke(New MethodInvoker(Sub() ReleaseBrowser(Me.CtlBrowser)))
        Catch
        End Try
    End Sub
    Private Sub UserAvatorDownloader_Downloaded(ByVal sender As Object, ByVal e As AirFileArgs)
        BeginInvoke(New MethodInvoker(Sub() ShowAvatorSize()))
    End Sub
    ''' <summary>
    ''' A linear scan of IndexedPixelFormats: Format8bppIndexed returns True, and Format24bppRgb
    ''' returns False.
    ''' </summary>
    Private Shared Function IsPixelFormatIndexed(ByVal format As PixelFormat) As Boolean
        For Each indexedFormat As PixelFormat In IndexedPixelFormats
            If indexedFormat = format Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub Editor_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ShowAvatorSize()
        ' The image is read from the user's downloader with Nothing as the argument, kept as the
        ' result, and its size is shown, for example "128, 128".
        Dim avatorImage = Me.AirUser.UserAvatorDownloader.ReadContentFromStream(Nothing)
        Me.NewImage = avatorImage
        MsgBox(avatorImage.Width & ", " & avatorImage.Height)
    End Sub
End Class
