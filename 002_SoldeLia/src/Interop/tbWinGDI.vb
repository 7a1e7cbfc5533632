' Win32 declarations for painting a layered window from a memory bitmap. WinPoint and WinSize
' carry positions and sizes, and BLENDFUNCTION carries the blend settings. The user32 and gdi32
' entry points cover the whole round trip: take a screen DC, create a compatible memory DC, select
' a bitmap into it and call UpdateLayeredWindow, then release and delete in reverse order. Each
' struct uses sequential layout, so its fields reach native code in declaration order.
Imports SoldeLia
Imports System.Security
Imports System.Security.Permissions
Imports System.Runtime.InteropServices


Namespace Global.Interop
Partial Friend Class tbWinGDI
    ''' <summary>
    ''' Two 32-bit integers in order, matching the native POINT that UpdateLayeredWindow reads for
    ''' the destination and source positions.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure WinPoint
        Public X As Integer
        Public Y As Integer
        Public Sub New(ByVal xValue As Integer, ByVal yValue As Integer)
            Me.X = xValue
            Me.Y = yValue
        End Sub
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure WinSize
        Public CX As Integer
        Public CY As Integer
        Public Sub New(ByVal cxValue As Integer, ByVal cyValue As Integer)
            Me.CX = cxValue
            Me.CY = cyValue
        End Sub
    End Structure
    ''' <summary>
    ''' Pack:=1 keeps the four bytes adjacent with no padding, and Blue comes first because that is
    ''' how a 32-bit pixel is stored in memory on little-endian Windows.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Private Structure ARGB
        Public Blue As Byte
        Public Green As Byte
        Public Red As Byte
        Public Alpha As Byte
    End Structure
    ''' <summary>
    ''' Four packed bytes in native order. SourceConstantAlpha scales the whole window's opacity,
    ''' from 0 (invisible) to 255 (drawn as is).
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure
    ''' <summary>
    ''' The structures go ByRef because the native call takes pointers to them. crKey matters only
    ''' when dwFlags asks for a colour key.
    ''' </summary>
    Public Declare Auto Function UpdateLayeredWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, ByRef pptDst As WinPoint, ByRef psize As WinSize, ByVal hdcSrc As IntPtr, ByRef pptSrc As WinPoint, ByVal crKey As Integer, ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
    Public Declare Auto Function GetDC Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr
    Public Declare Auto Function CreateCompatibleDC Lib "Gdi32.dll" (ByVal hDC As IntPtr) As IntPtr
    Public Declare Auto Function DeleteDC Lib "Gdi32.dll" (ByVal hdc As IntPtr) As Boolean
    Public Declare Auto Function DeleteObject Lib "Gdi32.dll" (ByVal hObject As IntPtr) As Boolean

    ''' <summary>
    ''' ExactSpelling binds exactly this export name and does not search for A- or W-suffixed
    ''' variants.
    ''' </summary>
    <DllImport("user32.dll", ExactSpelling:=True)>
    Public Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    End Function

    <DllImport("Gdi32.dll", ExactSpelling:=True)>
    Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
    End Function
End Class
End Namespace
