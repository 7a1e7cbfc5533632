' Positions the Copy and Cancel buttons from the form's right and bottom edges, moves the form by
' tracking where the mouse was pressed, and paints a one-pixel blue border. GetScreenshotImage
' shows a new instance modally at the screen origin, kept off the taskbar, and disposes it
' afterwards. OnClosing turns a Cancel click into a Cancel result and disposes the held images.
Imports quameVik.Components

''' <summary>
''' Overlay form with Copy and Cancel buttons. It can be dragged with the mouse, and clicking Cancel
''' closes it with a Cancel result.
''' </summary>
Public Class frmScreenshot
    Private mCurImage, mImage As Image 'copied image
    Private mRect1 As Rectangle
    Private mRect2 As Rectangle
    Private mCancel As Boolean
    Private mhs As Dictionary(Of Point, Rectangle)
    Private mp As Point

    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As System.IntPtr, ByRef lprect As Rectangle) As IntPtr

    Public Declare Function WindowFromPoint Lib "user32" (moustPoint As Point) As IntPtr

    ''' <summary>
    ''' Drag sends SC_MOVE Or HTCAPTION, which is &amp;HF012.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const SC_MOVE As Integer = &HF010
    Private Const HTCAPTION As Integer = &H2

    Public Declare Function BitBlt Lib "Gdi32.dll" (ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer

    Private Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitControls()
        ' Example: a form at (0, 0) sized 800 by 600 with an 80 by 30 Cancel button puts it at
        ' (645, 535), and an 80-wide Copy button at x = 550.
        btnCancel.Left = Me.Right - 75 - btnCancel.Width
        btnCancel.Top = Me.Bottom - 35 - btnCancel.Height

        btnOK.Left = btnCancel.Left - 15 - btnOK.Width
        btnOK.Top = btnCancel.Top

        btnOK.Text = Lang.GetLang(LangKey.Copy)
        btnCancel.Text = Lang.GetLang(LangKey.Cancel)

    End Sub

    Private Sub think()

        Threading.Thread.Sleep(3000)

        think()
    End Sub

    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
    End Sub


    Private Sub Drag()
        ' Releasing mouse capture first lets the system move the window as if its caption were
        ' being dragged.
        quameVik.CoreModule.MyForm.ReleaseCapture()
        quameVik.CoreModule.MyForm.SendMessage(Handle, WM_SYSCOMMAND, SC_MOVE Or HTCAPTION, 0)
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        Using borderPen As New Pen(Brushes.Blue, 1)
            ' Width - 1 and Height - 1 keep the right and bottom lines inside the form, because
            ' DrawRectangle covers one pixel more than the size it is given.
            e.Graphics.DrawRectangle(borderPen, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using

    End Sub

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Stores the press point in client coordinates; Point.Empty means no drag is in progress,
        ' so a press exactly at (0, 0) does not start one.
        mp = e.Location
    End Sub

    Protected Overrides Sub OnMouseMove(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)

        If mp <> Point.Empty Then
            ' Keeps the pressed point under the cursor: pressed at (10, 5) with the cursor at
            ' screen (300, 200), the form moves to (290, 195).
            Me.Left = MousePosition.X - mp.X
            Me.Top = MousePosition.Y - mp.Y
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        mp = Point.Empty
    End Sub


    Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)
        ' After Cancel sets mCancel, the form closes with a Cancel result.
        If mCancel Then
            Me.DialogResult = DialogResult.Cancel
        End If
        MyBase.OnClosing(e)
        ' The ?. calls skip images that were never set.
        mImage?.Dispose()
        mCurImage?.Dispose()
    End Sub
    Public Shared Function GetScreenshotImage() As Image
        Using frmCut As New frmScreenshot
            frmCut.SetDesktopLocation(0, 0)
            frmCut.ShowInTaskbar = False
            frmCut.ShowDialog()
        End Using
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        mCancel = True
        Me.Close()
    End Sub

End Class
