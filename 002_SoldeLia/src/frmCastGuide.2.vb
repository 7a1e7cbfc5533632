' Shows a single shared guide window for casting that flips between two pages. ShowGuide reuses
' one instance, recreating it once disposed, then shows it or brings it forward. SetInterface
' places the images, resets the page index to 1 and starts with gray indicator dots. ShowImage
' draws page 1 or 2 by swapping button sizes, positions and which dot is white, and stores the
' page in mnCurImage. NextImage and UpImage toggle that page, and the Tick handlers of pbDot,
' btnLift and btnRight drive the changes.
Imports quameVik.Components
Imports quameVik.Android
Imports quameVik.Core
Imports quameVik.CoreDevice.Connection
Imports Microsoft.Win32
Imports System.Security.Cryptography

Public Class frmCastGuide : Inherits frmPngBase

#Region "Shared Area"
    ''' <summary>
    ''' Created when the class is first used, then replaced in ShowGuide once disposed, so there is
    ''' at most one guide window at a time.
    ''' </summary>
    Private Shared mDebugModeGuide As New frmCastGuide

    Public Shared Sub ShowGuide()
        ' Closing a form shown with Show disposes it, so a fresh instance must exist before
        ' ExecOnUI is handed it.
        If mDebugModeGuide Is Nothing OrElse mDebugModeGuide.IsDisposed Then mDebugModeGuide = New frmCastGuide
        ExecOnUI(mDebugModeGuide,
                 Sub()
                     If mDebugModeGuide IsNot Nothing Then
                         ' An already visible guide is activated rather than shown again.
                         If mDebugModeGuide.Visible Then
                             mDebugModeGuide.Activate()
                         Else
                             mDebugModeGuide.Show()
                         End If
                     End If
                 End Sub)
    End Sub

#End Region

    Protected Overrides Sub InitControls()
        CanMove = False
        ShowTitle = False
        ShowTaskBar = True
        Me.Text = Lang.CurLang.TXT_START_SCREENRECORD
        MyBase.InitControls()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnclose.Image = Global.SoldeLia.My.Resources.cross
        Me.TopMost = False
        Me.pbDot.Image = Global.SoldeLia.My.Resources.dot1
        ' After reparenting, the point (430, 0) is relative to pbCenterImg rather than the form.
        pbDot.Parent = pbCenterImg
        pbDot.Location = New Point(430, 0)
        ' Resets the page to 1 first, so the first NextImage call moves to page 2.
        CutImage()
        InitLeftRightBtn()
        InitIndicateDot()
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnclose.Click
        Close()
    End Sub

    Private Sub InitLeftRightBtn()
        btnLift.Image = Global.SoldeLia.My.Resources.cast1_ready
        btnLift.Area() = Global.SoldeLia.My.Resources.cast1_ready_press.Size
        ' ShowImage sets btnRight's image, size and location but never its Visible flag.
        btnRight.Visible = False
    End Sub

    Private Sub InitIndicateDot()
        pbDot_Left.Image = Global.SoldeLia.My.Resources.gray_dot
        pbDot_Left.Parent = plBottom
        pbDot_Left.Location = New Point(330, 30)
        pbDot_Right.Image = Global.SoldeLia.My.Resources.gray_dot
        pbDot_Right.Parent = plBottom
        pbDot_Right.Location = New Point(360, 30)
    End Sub

    ''' <summary>
    ''' Current page; only 1 and 2 are acted on, and any other value makes ShowImage and NextImage
    ''' do nothing.
    ''' </summary>
    Private mnCurImage As Integer = 1
    Private Sub CutImage()
        Try
            mnCurImage = 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbDot_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles pbDot.Tick
        NextImage()
    End Sub
    Private Sub btnLift_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles btnLift.Tick
        ShowImage(1)
    End Sub

    Private Sub btnRight_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles btnRight.Tick
        ShowImage(2)
    End Sub

    ''' <summary>
    ''' Page 1 gives btnLift the pressed-state size and puts btnRight at x=250. Page 2 swaps the
    ''' sizes and moves btnRight to (0, 0), while btnLift keeps its last location.
    ''' </summary>
    Private Sub ShowImage(ByVal inShow As Integer)
        Try
            If inShow = 1 Then
                mnCurImage = 1
                btnLift.Image = Global.SoldeLia.My.Resources.cast1_ready
                btnLift.Area() = Global.SoldeLia.My.Resources.cast1_ready_press.Size
                btnLift.Location() = New Point(0, 0)
                btnRight.Image = Global.SoldeLia.My.Resources.cast1_connect
                btnRight.Area() = Global.SoldeLia.My.Resources.cast1_connect_nor.Size
                btnRight.Location() = New Point(250, 0)
                pbDot_Left.Image = Global.SoldeLia.My.Resources.white_dot
                pbDot_Right.Image = Global.SoldeLia.My.Resources.gray_dot
            ElseIf inShow = 2 Then
                mnCurImage = 2
                btnLift.Image = Global.SoldeLia.My.Resources.cast1_ready
                btnLift.Area() = Global.SoldeLia.My.Resources.cast1_ready_nor.Size
                btnRight.Image = Global.SoldeLia.My.Resources.cast1_connect
                btnRight.Area() = Global.SoldeLia.My.Resources.cast1_connect_press.Size
                btnRight.Location() = New Point(0, 0)
                pbDot_Left.Image = Global.SoldeLia.My.Resources.gray_dot
                pbDot_Right.Image = Global.SoldeLia.My.Resources.white_dot
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For example, with mnCurImage at 2 this calls ShowImage(1), which sets it back to 1.
    ''' </summary>
    Private Sub NextImage()
        Try
            If mnCurImage = 1 Then
                ShowImage(2)
            ElseIf mnCurImage = 2 Then
                ShowImage(1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as NextImage.
    ''' </summary>
    Private Sub UpImage()
        Try
            If mnCurImage = 1 Then
                ShowImage(2)
            ElseIf mnCurImage = 2 Then
                ShowImage(1)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
