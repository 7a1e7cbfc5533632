' Hosts a browser tab control inside a tbBaseGuiForm. It has handlers for the browser's ready,
' closed, navigating, navigated, loading-state, title, load-error and ready-to-close events, and
' click handlers for back, forward and refresh buttons. Two shared fields hold a start time and a
' posted flag that every instance of the form sees.
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Threading
Imports quameVik.Components
Imports quameVik.Android
Imports selbeLia
Imports selbeLia.WinForms
Imports System.Runtime.CompilerServices

Partial Public Class frmSOSWebPage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Shared, so one value spans every instance of the form in the process; it starts at 0.
    ''' </summary>
    Public Shared StartTime As Long = 0
    ''' <summary>
    ''' Shared flag, initially False and likewise common to all instances.
    ''' </summary>
    Public Shared HasPostStat As Boolean = False
    ''' <summary>
    ''' Declared WithEvents, so its events can be bound to handlers with Handles clauses.
    ''' </summary>
    Private WithEvents wbFeedback As selbeLia.WinForms.BrowserTabUserControl
    Public ShareCode As String
    Private m_TabIndex As Integer
    Public Sub New(ByVal strUrl As String)
        MyBase.New()
        ' Assigned before InitializeComponent, so the field already holds -1 rather than 0 while
        ' the designer code runs.
        m_TabIndex = -1
        InitializeComponent()

    End Sub
    Private m_App As quameVik.Components.IApplication
    Private m_Language As quameVik.CoreFoundation.LanguageInterface
    Private m_bInstallJava As Boolean
    Private m_HasReadyCanCloseBrowser As Boolean
    Dim WebsiteUrl As String


    Protected Overrides Sub InitControls()

    End Sub

    Private Sub SetWebGUIToPNG(ByVal wb As BrowserTabUserControl)

    End Sub

    Private Sub WBFeedback_BrowserClosed(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub WBFeedback_BrowserReady(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub WBFeedback_Navigated(ByVal sender As Object, ByVal e As WebNavigatedEventArgs)

    End Sub

    Private Sub WBFeedback_Navigating(ByVal sender As Object, ByVal e As WebNavigatingEventArgs)

    End Sub

    Private Sub WBFeedback_LoadingStateChanged(ByVal sender As Object, ByVal e As LoadingStateChangedEventArgs)

    End Sub

    Private Sub ReceivedTitle(ByVal sender As Object, ByVal title As String)

    End Sub

    ''' <summary>
    ''' The action is a ParameterizedThreadStart, so it receives the state object as its single
    ''' argument; ThreadProc has the matching Object signature and can be passed as that action.
    ''' </summary>
    Private Sub StartThread(ByVal action As ParameterizedThreadStart, ByVal state As Object)

    End Sub

    Private Sub ThreadProc(ByVal state As Object)

    End Sub

    Private Sub WbFeedback_NavigateError(ByVal sender As Object, ByVal e As LoadErrorEventArgs)

    End Sub


    Public Sub GoToSNSWebPage()

    End Sub

    Private Sub HitCanCloseBrowser()

    End Sub

    Private Sub ShowSavePNGFinishedControl()

    End Sub

    Private Sub lblInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub
    Private Sub ShowHitControl()

    End Sub
    Private Sub WBFeedback_ReadyCanClose(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#Region "MouseButtonEvent"

    ''' <summary>
    ''' Unlike the browser handlers, these three handlers are bound by Handles clauses directly to
    ''' buttons created in the designer.
    ''' </summary>
    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

    End Sub

#End Region
End Class
