Imports quameVik.Android
Imports quameVik.CoreModule

Public Class frmFreeMembership

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared ReadOnly Property Instance As frmFreeMembership

#Region "事件的传递"

#Region "UI"

    Protected Overrides Sub InitControls()

    End Sub

    Private Sub FreeBasegFormDoubleClick()
    End Sub

    Private Sub SkbtnGet_Click(sender As Object, e As EventArgs) Handles btnGet.Click
    End Sub

    Private Sub _BaseFormMouseDown(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseDown

    End Sub

    Private Sub _BaseFormMouseUp(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseUp

    End Sub

    Private Sub FrmBasgFormMouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub PicImg_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Tm_Tick(sender As Object, e As EventArgs) Handles tmrHimt.Tick
        ' Each tick flips visibility, so one full blink takes two timer intervals.
        Me.lblHimt.Visible = Not Me.lblHimt.Visible
    End Sub

    Private Sub FreeMembershipFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped as soon as closing starts, so no Tick toggles lblHimt while the
        ' form is being torn down.
        Me.tmrHimt.Enabled = False
    End Sub

    Private Sub BaseFormDoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
    End Sub

#End Region

#End Region

End Class
