' Part of a version-check form. The constructor builds the designer controls, and BeforeFormShow
' runs the base preparation before the form's own InitControl step. The skip link and the close
' button both dismiss the form by calling Close. The two device lists are Shared, so every
' instance of the form sees the same lists.
Imports System.Windows.Forms
Imports System.Web
Imports System.Drawing

Imports Helper

Imports quameVik.Android

Imports Helper.XmlHelper
Imports CefSharp
Imports CefSharp.WinForms
Partial Public Class frmCheckVersions
#Region "构造函数"

    ''' <summary>
    ''' Private, so instances can be created only from code inside this class.
    ''' </summary>
    Private Sub New(ByVal soc As AirSocket, ByVal blnPCGreaterThanPhone As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

    ''' <summary>
    ''' Created once when the class is first used, so its contents carry over from one opening of
    ''' the form to the next.
    ''' </summary>
    Private Shared mDownloadFailureDevice As List(Of AirDevice) = New List(Of AirDevice)


    Private Shared mDownloadDevice As List(Of AirDevice) = New List(Of AirDevice)


    Protected Overrides Sub InitControls()
        MyBase.InitControls()
    End Sub


    ''' <summary>
    ''' The base step runs first, so form-specific setup always follows it.
    ''' </summary>
    Protected Overrides Sub BeforeFormShow()
        MyBase.BeforeFormShow()

        Call InitControl()
    End Sub


    Private Sub InitControl()

    End Sub

    ''' <summary>
    ''' 检查版本
    ''' </summary>
    ''' <param name="soc"></param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub CheckVersions(ByVal soc As quameVik.Android.AirSocket)
    End Sub

    ''' <summary>
    ''' Skipping ends the dialog the same way the close button does.
    ''' </summary>
    Private Sub lblSkip_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub ClickToWebGoogle(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub ClickToWeb(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub ClickToPhone(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub ClickToPhone(ByVal strUrl As String, ByVal strType As String)
    End Sub


    Private Sub ThreadClickToPhone(ByVal objAr As Object)


    End Sub

    Private Sub ThreadEndClickToPhone()

    End Sub

End Class
