Imports System.Runtime.InteropServices

''' <summary>
''' Window functions of the system that the list windows call.
''' </summary>
Friend NotInheritable Class NativeMethod

    Private Sub New()
    End Sub

    Private Const SB_HORZ As Integer = 0
    Private Const SB_VERT As Integer = 1

    <DllImport("user32.dll", EntryPoint:="GetScrollPos")>
    Private Shared Function GetScrollPosNative(hWnd As IntPtr, nBar As Integer) As Integer
    End Function

    ''' <summary>
    ''' The horizontal and vertical scroll positions of a window.
    ''' </summary>
    Public Shared Function GetScrollPos(hWnd As IntPtr) As Point
        Try
            Return New Point(GetScrollPosNative(hWnd, SB_HORZ), GetScrollPosNative(hWnd, SB_VERT))
        Catch ex As EntryPointNotFoundException
            Return Point.Empty
        Catch ex As DllNotFoundException
            Return Point.Empty
        End Try
    End Function

End Class
