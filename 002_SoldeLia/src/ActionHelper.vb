Imports System.Threading.Tasks

''' <summary>
''' Runs a piece of work off the UI thread while its window shows the wait cursor.
''' </summary>
Public NotInheritable Class ActionHelper

    Private Sub New()
    End Sub

    Public Shared Sub ShowWaitingForm(owner As Control, work As Action(Of ActionFuncType))
        If work Is Nothing Then Return
        If owner IsNot Nothing Then owner.Cursor = Cursors.WaitCursor
        Task.Run(Sub() work(ActionFuncType.None)).ContinueWith(
            Sub(t)
                If owner IsNot Nothing AndAlso owner.IsHandleCreated AndAlso Not owner.IsDisposed Then
                    owner.BeginInvoke(New MethodInvoker(Sub() owner.Cursor = Cursors.Default))
                End If
            End Sub)
    End Sub

End Class
