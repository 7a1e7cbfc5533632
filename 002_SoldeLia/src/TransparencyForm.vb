' A form drawn as a layered window. CreateParams adds the WS_EX_LAYERED extended style when the
' window handle is created. SetPngBackground then hands a bitmap to UpdateLayeredWindow at the
' form's current position, with one constant opacity for the whole window. The DCs and the GDI
' bitmap it creates are released before it returns.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Interop.tbWinGDI
Public Class TransparencyForm

    Private blnValue As Boolean
    Private blnMaximize As Boolean

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Property tbMaximize As Boolean
    Public Property tbMinimize As Boolean


    Private Sub frmTransparency_Paint(sender As Object, e As EventArgs) Handles MyBase.Paint

    End Sub

    Public Sub SetPngBackground(ByVal bitmap As Bitmap, ByVal opacity As Byte)
        '获取窗体句柄
        Dim hwnd As IntPtr = Me.Handle
        '将位图和GDI的location设置成零
        Dim Location As New WinPoint(0, 0)
        ' The destination is the form's current screen position, so redrawing leaves the window
        ' where it is.
        Dim NewLocation As New WinPoint(Me.Left, Me.Top)
        '得到一个屏幕DC
        Dim hDC As IntPtr = Interop.tbWinGDI.GetDC(IntPtr.Zero)
        '创建一张显示于上的位图
        Dim pnlBackground As IntPtr = Interop.tbWinGDI.CreateCompatibleDC(hDC)
        '将显示于另一张图片的显示到我们的位图上，以方便使用
        Dim hBitmap As IntPtr = bitmap.GetHbitmap(Color.FromArgb(0))
        ' The memory DC's previous object is kept so it can be selected back before hBitmap is
        ' deleted, because deleting a bitmap that is still selected into a DC fails.
        Dim oldBits As IntPtr = SelectObject(pnlBackground, hBitmap)
        '定义混合模式
        Dim Blend As New BLENDFUNCTION
        Blend.SourceConstantAlpha = opacity
        ' BlendOp 0 is AC_SRC_OVER, the only operation the layered blend accepts.
        Blend.BlendOp = 0
        Blend.BlendFlags = 0
        '调用UpdateLayeredWindow
        UpdateLayeredWindow(hwnd, hDC, NewLocation, Nothing, pnlBackground, Location, 0, Blend, 2)
        '清理资源
        ReleaseDC(IntPtr.Zero, hDC)
        SelectObject(pnlBackground, oldBits)
        DeleteObject(hBitmap)
        Interop.tbWinGDI.DeleteDC(pnlBackground)
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            ' This is set before the handle exists. It is this style that lets UpdateLayeredWindow
            ' draw the window.
            cp.ExStyle = cp.ExStyle Or &H80000 ' WS_EX_LAYERED  
            Return cp
        End Get
    End Property

End Class
