' Panel background built from a left, a middle and a right resource image laid side by side from
' (7,7), with a cloud image drawn over them and shifted left by the offset in mTimer. Each call to
' ChangeTimer_From advances that offset by 5 pixels and repaints, so calling it repeatedly scrolls
' the cloud.
Imports System.Threading


Public Class tbMoveCloudPanel
     Inherits quameVik.Components.tbPanel

     Private Img_bg_left_disabled_ As Image = My.Resources.动画窗口_左
    Private Img_bg_fill_disabled_ As Image = My.Resources.动画窗口_中间
    Private Img_bg_right_disabled_ As Image = My.Resources.动画窗口_右
    Private Img_Move_Cloud_ As Image = My.Resources.云层移动
    ''' <summary>
    ''' Scroll offset in pixels. Only ChangeTimer_From changes it, and only upward; painting reduces
    ''' it modulo the cloud width.
    ''' </summary>
    Private mTimer As Integer = 0
    Private ChangeTimer As System.Windows.Forms.Timer

    Public Sub New()
        MyBase.New()
    End Sub

    Private ReadOnly Property Img_bg_left_disabled() As Image
        Get
            Return Img_bg_left_disabled_
        End Get
    End Property

    Private ReadOnly Property Img_bg_fill_disabled() As Image
        Get
            Return Img_bg_fill_disabled_
        End Get
    End Property

    Private ReadOnly Property Img_bg_right_disabled() As Image
        Get
            Return Img_bg_right_disabled_
        End Get
    End Property

    Private ReadOnly Property Img_Move_Cloud() As Image
        Get
            Return Img_Move_Cloud_
        End Get
    End Property

    Private Sub ChangeTimer_From(ByVal a As Object, ByVal c As EventArgs)
        mTimer = mTimer + 5
        Me.Invalidate()
    End Sub


    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim left_x As Integer = 7

        ' Each piece starts where the previous one ends, so the x positions add up the widths; all
        ' three share top 7.
        e.Graphics.DrawImage(Img_bg_left_disabled_, New Rectangle(New Point(left_x, 7), Img_bg_left_disabled_.Size))
        left_x += Img_bg_left_disabled_.Width

        e.Graphics.DrawImage(Img_bg_fill_disabled_, New Rectangle(New Point(left_x, 7), Img_bg_fill_disabled_.Size))
        left_x += Img_bg_fill_disabled_.Width

        e.Graphics.DrawImage(Img_bg_right_disabled_, New Rectangle(New Point(left_x, 7), Img_bg_right_disabled_.Size))

        ' The cloud, cut to the fill's height, moves left by mTimer and starts again once it has
        ' moved its own width.
        Dim left_mvoe As Integer = -(mTimer Mod Img_Move_Cloud_.Width)

        Using cloud_bmp As New Bitmap(Img_Move_Cloud_.Width, Img_bg_fill_disabled_.Height)
            Using g As Graphics = Graphics.FromImage(cloud_bmp)
                g.DrawImage(Img_Move_Cloud_, New Rectangle(Point.Empty, Img_Move_Cloud_.Size))
            End Using
            ' For example, with a 300-pixel-wide cloud and mTimer at 310, the offset is -10, so
            ' the cloud starts 10 pixels left of the panel edge, at y 5.
            e.Graphics.DrawImage(cloud_bmp, New Rectangle(New Point(left_mvoe, 5), cloud_bmp.Size))
        End Using

    End Sub


End Class
