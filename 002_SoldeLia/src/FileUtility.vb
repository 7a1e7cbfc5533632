' Provides shared helpers for file transfers: asking whether to replace a file, picking a free
' name on the PC, and mapping a path to a device directory. AskIfReplaceFile queues ShowAskReplace
' on the parent form's thread with BeginInvoke. It then blocks on an AutoResetEvent until that
' callback stores an AskResult and signals. Call it from a worker thread only. On the form's own
' thread, the wait blocks the queued callback and never returns.
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports quameVik.Android
Imports quameVik.CoreFoundation.Devices

Public Class FileUtility
    Public Shared Function CaculateSize(ByVal strFolder As String) As Long
        Return 0
    End Function

    ''' <summary>
    ''' Carries the question to the UI thread and the answer back. DoneEvent tells the waiting
    ''' caller that Result is ready.
    ''' </summary>
    Private Class AskReplaceState     '用于向UI线程传递数据
        Public Parent As System.Windows.Forms.Form
        Public FileName As String
        Public Result As AskResult
        Public DoneEvent As AutoResetEvent
    End Class

    Public Shared Function AskIfReplaceFile(ByVal fileName As String, ByVal parent As System.Windows.Forms.Form) As AskResult
        Dim errArg As New AskReplaceState
        errArg.FileName = fileName
        errArg.Parent = parent
        errArg.DoneEvent = New AutoResetEvent(False)

        parent.BeginInvoke(
            New WaitCallback(AddressOf ShowAskReplace),
            errArg)

        ' Waits with no timeout, so a callback that never calls Set leaves the caller blocked.
        errArg.DoneEvent.WaitOne()
        errArg.DoneEvent.Dispose()
        Return errArg.Result
    End Function

    ''' <summary>The path with " (n)" added to its name, for the first n that no file or folder takes.</summary>
    Public Shared Function CreateNewPathOnPC(ByVal strPath As String) As String
        Dim strNew As String = strPath
        Dim i As Integer = 1
        ' The number is always appended to the original name. For example, if "C:\a\b.txt" exists
        ' the result is "C:\a\b (1).txt", and if that also exists the result is "b (2).txt". A
        ' free input path is returned unchanged.
        While File.Exists(strNew) OrElse Directory.Exists(strNew)
            strNew = Path.Combine(Path.GetDirectoryName(strPath), String.Format("{0} ({1}){2}", Path.GetFileNameWithoutExtension(strPath), i, Path.GetExtension(strPath)))
            i += 1
        End While
        Return strNew
    End Function

    Public Shared Function CreateNewPathOnPhone(ByVal strPath As String, ByVal device As AndroidDevice) As String
        ' The device argument is not used. The mapping comes from the InfoControl singleton.
        strPath = InfoControl.GetInstance().ToPhoneDir(strPath)
        Return strPath

    End Function

    Public Shared Function GetiPhoneDirectory(ByVal strPath As String) As String

    End Function

    Private Shared Sub ShowAskReplace(state As Object)
        Dim mArgs As AskReplaceState = TryCast(state, AskReplaceState)
        Dim bInUnpromt As Boolean = False
        Dim result As FileOperate = FileOperate.CopyAndReplace
        ' Result has to be stored before Set, because the waiting thread reads it as soon as it
        ' wakes.
        mArgs.Result = New AskResult With {
                .bInUnpromt = bInUnpromt,
                .operation = result
            }
        mArgs.DoneEvent.Set()

    End Sub


End Class
