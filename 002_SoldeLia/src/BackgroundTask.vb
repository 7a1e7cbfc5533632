' Serves as a base class for work that runs Run on a new background thread and reports back to the
' thread that created the task. The constructor captures an AsyncOperation. ReportProgress and
' ReportStatus, called from Run, post through it, so ProgressChanged and StatusChanged fire on
' that captured context. Cancellation works only if Run checks mIsCancel, because CancelAsync just
' sets that flag. Abort also sets m_bIsAborted, so queued reports are dropped. It then waits up to
' 500 ms before aborting the thread.
Imports System.ComponentModel
Imports System.Threading
Imports System.Timers
Imports quameVik.CoreFoundation

Public MustInherit Class BackgroundTask
    Private m_hAsyncOperation As System.ComponentModel.AsyncOperation
    Private m_hRunThread As Thread
    Private m_bIsAborted As Boolean
    Private m_nProgressPercentage As Integer
    Private m_hTimer As System.Timers.Timer
    Protected mIsCancel As Boolean
    Protected mResultArgs As TaskCompleteArgs
    Protected Language As quameVik.CoreFoundation.LanguageInterface

    Public Event ProgressChanged As EventHandler(Of TaskProgressChangeArgs)
    Public Event StatusChanged As EventHandler(Of TaskStatusChangeArgs)
    Public Event Complete As EventHandler(Of TaskCompleteArgs)

    Sub New()
        ' CreateOperation captures the current synchronization context. Construct the task on the
        ' thread that should receive its events, such as the UI thread.
        m_hAsyncOperation = AsyncOperationManager.CreateOperation(Nothing)
    End Sub
    Protected MustOverride Sub Run(Optional ByVal args As Object = Nothing)

    ''' <summary>
    ''' Each call starts a new thread and replaces m_hRunThread, so Abort acts only on the most
    ''' recent run.
    ''' </summary>
    Public Sub RunTaskAsync(Optional ByVal args As Object = Nothing)
        Dim mArgs As Object = args
        mIsCancel = False

        m_hRunThread = New Thread(
                  Sub()
                      Me.Run(mArgs)
                  End Sub)
        ' A background thread does not keep the process alive after the foreground threads exit.
        m_hRunThread.IsBackground = True
        m_hRunThread.Start()

    End Sub

    Protected Sub ReportProgress(ByVal progress As Integer)

        ' Post is asynchronous. Progress events arrive later, in the order they were posted.
        Me.m_hAsyncOperation.Post(
            AddressOf Me.DoReportProgress,
            New TaskProgressChangeArgs With {
                    .Progress = progress
                })


    End Sub

    Private Sub DoReport(ByVal a As Object)

    End Sub

    Protected Sub ReportStatus(ByVal status As String)
        Me.m_hAsyncOperation.Post(
            AddressOf Me.DoReportStatus,
            New TaskStatusChangeArgs With {
                    .Status = status
                })
    End Sub

    Public Sub CancelAsync(Optional ByVal timeout As Integer = -1)
        ' Returns at once. The flag takes effect only when Run reads mIsCancel.
        mIsCancel = True
    End Sub

    Public Sub Abort()
        mIsCancel = True
        m_bIsAborted = True
        ' When Abort is called from inside Run, the join is skipped, because a thread waiting on
        ' itself would block forever.
        If (Not Thread.CurrentThread.Equals(m_hRunThread)) Then
            If (Not Me.m_hRunThread.Join(500)) Then
                Me.m_hRunThread.Abort()
            End If
        End If

    End Sub


    Private Sub DoReportProgress(ByVal a As Object)
        ' Drops reports that were posted before Abort but are delivered after it.
        If (Me.m_bIsAborted) Then
            Return
        End If
        RaiseEvent ProgressChanged(Me, DirectCast(a, TaskProgressChangeArgs))
    End Sub

    Private Sub DoReportStatus(ByVal a As Object)
        If (Me.m_bIsAborted) Then
            Return
        End If

        RaiseEvent StatusChanged(Me, DirectCast(a, TaskStatusChangeArgs))
    End Sub

    ''' <summary>
    ''' Runs on the captured context when posted. OnTimerElapsed posts mResultArgs here. The base
    ''' version does nothing.
    ''' </summary>
    Protected Overridable Sub DoReportFinish(ByVal args As Object)
    End Sub

    Private Sub OnTimerElapsed(sender As Object, e As ElapsedEventArgs)
        ' Disabling the timer first keeps this handler to a single run.
        m_hTimer.Enabled = False
        m_hRunThread.Abort()
        ' mResultArgs must already be set, or this line throws NullReferenceException.
        mResultArgs.IsCancel = True
        Me.m_hAsyncOperation.Post(
            AddressOf Me.DoReportFinish,
            Me.mResultArgs)
    End Sub
End Class

Public Class TaskProgressChangeArgs
    Inherits EventArgs
    Public Progress As Integer
End Class

Public Class TaskStatusChangeArgs
    Inherits EventArgs
    Public Status As String
End Class

''' <summary>
''' Result data handed to Complete subscribers and to DoReportFinish.
''' </summary>
Public Class TaskCompleteArgs
    Inherits EventArgs
    Public IsAborted As Boolean
    Public IsCancel As Boolean
    Public IsSuccess As Boolean
    Public Result As Object
    Public FileName As String
    Public errType As ErrorType
End Class
