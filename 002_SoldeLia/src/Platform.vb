Imports System.Threading

''' <summary>
''' Work the windows hand to the program: account checks off the UI thread, calls back on the
''' UI thread, and opening files with the system's shell.
''' </summary>
Public NotInheritable Class Platform

    Private Shared ReadOnly mInstance As New Platform()

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Instance As Platform
        Get
            Return mInstance
        End Get
    End Property

    ''' <summary>
    ''' Checks the signed-in account's password with the account server on a worker thread, then
    ''' calls callback (on that thread) with an AsyncResultEx(Of Boolean): True when the server
    ''' accepts it.
    ''' </summary>
    Public Sub CheckUserPwdRight(ByVal pwd As String, ByVal callback As Action(Of Object))
        ThreadPool.QueueUserWorkItem(
            Sub(state)
                Dim ar As New AsyncResultEx(Of Boolean)()
                Try
                    Dim user As AirUser = Master.User
                    If user Is Nothing Then Throw New InvalidOperationException("No account is signed in.")
                    Dim err As New AirServerRequestErrorArgs()
                    Dim strRet As String = Nothing
                    AirHelper.Login(user.Account, pwd, strRet, err)
                    ar.Result = Not err.IsError
                Catch ex As Exception
                    ar.IsAsyncProcessException = True
                End Try
                If callback IsNot Nothing Then callback(ar)
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs action on the main window's thread (at once when there is no window to marshal to).
    ''' </summary>
    Public Shared Sub RunUI(ByVal action As Action)
        Dim frm As Form = MainForm.Instance
        If frm Is Nothing AndAlso Application.OpenForms.Count > 0 Then frm = Application.OpenForms(0)
        If frm IsNot Nothing AndAlso Not frm.IsDisposed AndAlso frm.IsHandleCreated AndAlso frm.InvokeRequired Then
            frm.BeginInvoke(action)
        Else
            action()
        End If
    End Sub

    ''' <summary>
    ''' Opens a file or folder with the program the system has for it.
    ''' </summary>
    Public Shared Sub Shell(ByVal path As String)
        If String.IsNullOrEmpty(path) Then Return
        Process.Start(New ProcessStartInfo(path) With {.UseShellExecute = True})
    End Sub

End Class
