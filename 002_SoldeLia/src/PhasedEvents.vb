''' <summary>
''' Events handed out by the type of their handler: DispatchPhasedEvent calls every handler of
''' that type that AddPhasedHandler registered, with the sender and the arguments.
''' </summary>
Public Module PhasedEvents

    Private ReadOnly mHandlers As New Dictionary(Of Type, List(Of [Delegate]))

    Public Sub AddPhasedHandler(Of T As Class)(handler As T)
        SyncLock mHandlers
            Dim list As List(Of [Delegate]) = Nothing
            If Not mHandlers.TryGetValue(GetType(T), list) Then
                list = New List(Of [Delegate])
                mHandlers(GetType(T)) = list
            End If
            list.Add(CType(CObj(handler), [Delegate]))
        End SyncLock
    End Sub

    Public Sub DispatchPhasedEvent(Of T As Class)(sender As Object, e As EventArgs)
        Dim handlers As [Delegate]() = Nothing
        SyncLock mHandlers
            Dim list As List(Of [Delegate]) = Nothing
            If mHandlers.TryGetValue(GetType(T), list) Then handlers = list.ToArray()
        End SyncLock
        If handlers Is Nothing Then Return
        For Each handler As [Delegate] In handlers
            handler.DynamicInvoke(sender, e)
        Next
    End Sub

End Module

''' <summary>Asks for (or withdraws) the advice to turn on USB debugging for adb.</summary>
Public Class AdbAdvicePopEventArgs
    Inherits EventArgs

    Public Sub New(pop As Boolean)
        Me.Pop = pop
    End Sub

    ''' <summary>True: show the advice; False: take it away.</summary>
    Public ReadOnly Property Pop As Boolean

End Class
