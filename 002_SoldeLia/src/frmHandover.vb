' Declares a frmPngBase-derived form built around an AirDevice: both its constructor and the
' Shared GetInstance take the device, and the form raises OnSwitchScreen with an Integer payload.
' Its screen path passes RTCScreen values to OnScreen together with an image height, uses
' GetScaledImage to turn a screen into an Image, and has DrawScreen and OnPhonicPanelResize as
' event-shaped handlers. It overrides the base class hooks SetInterface, InitControls, OnLoad and
' BeforeFormClose.
Imports System.Security.Cryptography
Imports System.Web
Imports System.Xml.Serialization
Imports quameVik.CoreModule
Imports quameVik.Android
Imports quameVik
Imports System.Windows.Forms
Imports System.Drawing

Public Class frmHandover
    Inherits frmPngBase

    ''' <summary>
    ''' 旋转屏幕事件
    ''' </summary>
    Public Event OnSwitchScreen As EventHandler(Of AirEventArgs(Of Integer))

    ''' <summary>
    ''' Because they are Shared, this lock object and the instance field below exist once for the
    ''' whole type, so all code in the class, including the Shared GetInstance, works on the same
    ''' copy of each.
    ''' </summary>
    Private Shared lockHelper As New Object
    Private Shared instance As frmHandover
    ''' <summary>
    ''' 获取unique实例
    ''' </summary>
    Public Shared Function GetInstance(ByVal dev As AirDevice) As frmHandover

    End Function
    ''' <summary>
    ''' 重置各个控件位置，大小，字体
    ''' </summary>
    Private Sub ResetControlSizeLocation(ByVal ctrl As Control)

    End Sub
    Sub New(ByVal dev As AirDevice)

    End Sub
    Protected Overrides Sub SetInterface()

    End Sub
    ''' <summary>
    ''' 初始化控件
    ''' </summary>
    Protected Overrides Sub InitControls()

    End Sub

    ''' <summary>
    ''' The three button handlers have no Handles clause, so they run only after they are attached
    ''' with AddHandler.
    ''' </summary>
    Private Sub btnClose_MouseLeftMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub btnMinmize_MouseLeftMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub btnSwitch_MouseLeftMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

    End Sub
    Public Sub LoadScreen()

    End Sub
    Private Sub OnScreen(ByVal image_height As Integer, ByVal c As RTCScreen)

    End Sub

    Private Sub OnPhonicPanelResize(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Function GetScaledImage(ByVal scr As RTCScreen) As Image

    End Function

    Private Sub DrawScreen(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Top_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''' <summary>
    ''' pblnCancelClose is passed ByRef, so any value assigned to it here is visible to the code
    ''' that called BeforeFormClose.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

    End Sub

End Class
