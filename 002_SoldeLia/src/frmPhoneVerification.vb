' Declares a frmPngBase-derived verification form that is created from a share code string, either
' through its constructor or through the Shared GetInstance. Handles clauses wire the close
' button's hover and press events, the Cancel click and the lblOutLogin link. The verification,
' check, logout and device-name handlers take plain EventArgs signatures. OnPhonicCancel,
' OnPhonicConnected and OnPhonicDisConnect are private callbacks for device states, and the
' disconnect callback is told whether the user clicked cancel.
Imports quameVik.Android
Imports quameVik.CoreModule
Imports quameVik.Components
Imports quameVik
Imports System.Windows.Forms

Public Class frmPhoneVerification
    Inherits frmPngBase


    ''' <summary>
    ''' As Shared fields, instance and lockHelper each have one copy for the whole type, not one per
    ''' form.
    ''' </summary>
    Private Shared instance As frmPhoneVerification
    Private Shared lockHelper As New Object
    ''' <summary>
    ''' 获取unique实例
    ''' </summary>
    Public Shared Function GetInstance(ByVal sharecode As String) As frmPhoneVerification


    End Function

    ''' <summary>
    ''' 重置各个控件位置，大小，字体
    ''' </summary>
    Private Sub ResetControlSizeLocation(ByVal ctrl As Control)

    End Sub
    Sub New(ByVal sharecode As String)
    End Sub


    ''' <summary>
    ''' 初始化控件
    ''' </summary>
    Protected Overrides Sub InitControls()

    End Sub
    ''' <summary>
    ''' Handles clauses require btnClose, btnCancel and lblOutLogin to be WithEvents fields of this
    ''' class or its base, so renaming or removing one of them breaks these declarations at compile
    ''' time.
    ''' </summary>
    Private Sub btnClose_MouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseEnter

    End Sub
    Private Sub btnClose_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseLeave

    End Sub
    Private Sub btnClose_MouseLeftMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseLeftMouseDown

    End Sub
    Private Sub btnCancel_Click(sender As Object, e As AirEventArgs) Handles btnCancel.Click

    End Sub
    ''' <summary>
    ''' These four handlers have no Handles clause, so they fire only after they are attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub btnVerification_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub btnOutLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SetAirDeviceName(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' 设备已取消
    ''' </summary>
    Private Sub OnPhonicCancel()

    End Sub
    ''' <summary>
    ''' 设备已连接
    ''' </summary>
    Private Sub OnPhonicConnected()

    End Sub
    Private Sub OnPhonicDisConnect(ByVal isClickCancel As Boolean)

    End Sub
    Private Sub lblOutLogin_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOutLogin.LinkClicked

    End Sub


End Class
