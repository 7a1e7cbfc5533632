' Declares P/Invoke bindings to the Win32 GetWindowLong and SetWindowLong functions with the style
' index and disabled bit they take: read the style word at GWL_STYLE, set or clear WS_DISABLED,
' then write it back.
Imports System.Runtime.InteropServices

Public Class EnabledHelper
    '这个是WindowLong的标识，代表的是  windowstyle
    Public Const GWL_STYLE As Integer = (-16)
    '这个是windowStyle的值，代表的是禁用窗体
    Public Const WS_DISABLED As Integer = &H8000000

    <DllImport("user32.dll ", EntryPoint:="SetWindowLong")>
    Public Shared Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, wndproc As Integer) As Integer
    End Function

    <DllImport("user32.dll ", EntryPoint:="GetWindowLong")>
    Public Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    Public Shared Sub SetControlEnabled(ByVal c As Control, ByVal enabled As Boolean)
    End Sub
End Class
