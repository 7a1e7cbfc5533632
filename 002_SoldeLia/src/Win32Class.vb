' Declares user32 and GDI entry points and matching structures for drawing a layered window from a
' memory bitmap. They fit the usual sequence: get a screen DC, create a compatible memory DC,
' select a bitmap into it, pass both to UpdateLayeredWindow, then restore the old selection,
' delete the objects and release the DCs.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Class Win32Class

#Region "Win32 Call Declaration"

    ''' <summary>
    ''' Mirrors the Win32 BOOL return; nonzero values other than 1 have no named member, so compare
    ''' against False rather than True.
    ''' </summary>
    Public Enum Bool
        [False] = 0
        [True] = 1
    End Enum

    ''' <summary>
    ''' Pack 1 with the order Blue, Green, Red, Alpha matches a little-endian 32-bit pixel, so the
    ''' value &amp;H80FF0000 reads as Alpha 128 and Red 255.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Private Structure ARGB

        Public Blue As Byte
        Public Green As Byte
        Public Red As Byte
        Public Alpha As Byte

    End Structure

    ''' <summary>
    ''' Same layout as the Win32 POINT; it is passed ByRef, so the native side receives a pointer to
    ''' it.
    ''' </summary>
    Public Structure Point

        Public Sub New(ByVal x As Integer, ByVal y As Integer)
            Me.x = x
            Me.y = y
        End Sub

        Public x As Integer
        Public y As Integer
    End Structure

    Public Structure Size

        Public Sub New(ByVal cx As Integer, ByVal cy As Integer)
            Me.cx = cx
            Me.cy = cy
        End Sub

        Public cx As Integer
        Public cy As Integer
    End Structure

    ''' <summary>
    ''' Matches the four-byte Win32 BLENDFUNCTION; SourceConstantAlpha 255 leaves per-pixel alpha
    ''' unscaled, while 128 halves it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    ''' <summary>
    ''' Returns Bool.False on failure, and SetLastError lets Marshal.GetLastWin32Error report the
    ''' cause.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, ByRef pptDst As Point, ByRef psize As Size, ByVal hdcSrc As IntPtr, ByRef pprSrc As Point, ByVal crKey As Integer, ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Bool

    End Function
    ''' <summary>
    ''' A DC obtained here is given back with ReleaseDC, not DeleteDC.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr

    End Function
    <DllImport("Gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr

    End Function
    <DllImport("Gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function DeleteDC(ByVal hdc As IntPtr) As Bool

    End Function
    <DllImport("Gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Bool

    End Function
    <DllImport("user32.dll", ExactSpelling:=True)> _
    Public Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer

    End Function
    ''' <summary>
    ''' Returns the previously selected object, which is selected back before the memory DC or the
    ''' bitmap is deleted.
    ''' </summary>
    <DllImport("Gdi32.dll", ExactSpelling:=True)> _
    Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr

    End Function

#End Region

End Class
