' Declares the Win32 SendMessage call twice, once passing a RECT and once a Rectangle by
' reference, so either structure's address goes to the window as lParam. The RECT structure beside
' them keeps its four fields in the Win32 RECT order: Left, Top, Right, Bottom.
Imports SoldeLia
Imports System.Runtime.InteropServices

Namespace Global.NativeHelpers
Friend Module TextBoxMarginHelper

    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Private Function SendMessageRect(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Int32, ByRef lParam As RECT) As Int32
    End Function

    ''' <summary>
    ''' This form takes msg as Int32 and wParam as IntPtr, where the RECT form takes UInteger and
    ''' Int32.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Private Function SendMessageRectangle(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As IntPtr, ByRef lParam As Rectangle) As Int32
    End Function

    ''' <summary>
    ''' ReadOnly fields can be given values only inside a constructor, so a RECT is fixed once made.
    ''' </summary>
    Private Structure RECT

        Public ReadOnly Left As Int32
        Public ReadOnly Top As Int32
        Public ReadOnly Right As Int32
        Public ReadOnly Bottom As Int32

        Private Sub New(ByVal leftValue As Int32, ByVal topValue As Int32, ByVal rightValue As Int32, ByVal bottomValue As Int32)
        End Sub

        Public Sub New(ByVal r As Rectangle)
        End Sub
    End Structure

    Public Sub SetTextBoxPadding(ByVal tx As TextBoxBase, ByVal minX As Int32, ByVal minY As Int32, ByVal maxX As Int32, ByVal maxY As Int32)
    End Sub

    Private Sub SetFormattingRect(ByVal tx As TextBoxBase, ByVal r As Rectangle)
    End Sub

    Private Function GetFormattingRect(ByVal tx As TextBoxBase) As Rectangle
        Return Nothing
    End Function

End Module

End Namespace
