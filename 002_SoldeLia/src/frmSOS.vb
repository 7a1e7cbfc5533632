Imports System.Windows
Imports CefSharp.WinForms
Imports quameVik.Core
Imports quameVik.Components
Imports quameVik.CoreModule
Imports quameVik.Android

Partial Public Class frmSOS
    Inherits SoldeLia.frmPngBase

    Private Shared mFormIndex As Integer = 0
    ''' <summary>
    ''' Shared by every window of this class, so one map covers all open instances.
    ''' </summary>
    Private Shared mShownForms As New Dictionary(Of String, frmSOS)()
    ''' <summary>
    ''' Shared default size of 430 by 660 pixels, the same for every window.
    ''' </summary>
    Private Shared mDefaultSize As New Size(430, 660)
    Private Shared mCode As String = String.Empty

    Public Event OnShowDeviceInfo As EventHandler
    Public Event OnHideDeviceInfo As EventHandler

    ''' <summary>
    ''' As a read-only auto-property, it can be assigned only inside the constructor.
    ''' </summary>
    Public ReadOnly Property USBDevices() As Dictionary(Of String, AirDevice)

    Public ReadOnly Property USBButtons() As List(Of skButton)

    Public ReadOnly Property Device() As AirDevice

    Public Sub New(app As IApplication, Optional blnRefreshShareCode As Boolean = False)
        MyBase.New()
        ' Runs after the base constructor so the base form exists before the designer adds its
        ' controls.
        Me.InitializeComponent()
    End Sub

#Region "多窗口"

    Public Sub SetUSBDevice(devices As List(Of AirDevice))

    End Sub

#End Region

#Region "单窗口"

#Region "普通窗口"

    Public Overloads Shared Sub CloseAll() : End Sub
    Public Overloads Shared Sub HideAll() : End Sub
    Public Overloads Shared Sub CloseRemote() : End Sub
    Public Overloads Shared Function HasForm(strShareCode As String) As Boolean
        ' Nothing converted to Boolean is False, so this returns False.
        Return Nothing : End Function
    Public Overloads Shared Function HasAirPlayForm() As Boolean
        Return Nothing : End Function
    Public Overloads Shared Function HasIOSForm() As Boolean
        Return Nothing : End Function
    Public Overloads Shared Function HasUSBForm(blnIsAndroid As Boolean) As Boolean
        Return Nothing : End Function
    Public Overloads Shared Function HasSameDeviceForm(strDeviceID As String) As frmSOS
        Return Nothing : End Function
    Public Overloads Shared Sub CloseAllAirPlay() : End Sub
    Public Overloads Shared Function HasTopMoseForm() As Boolean
        Return Nothing : End Function
    Public Overloads Shared Function GetOneOpenedForm() As frmSOS
        Return Nothing : End Function

#End Region

#End Region

    Public Sub UpdateTitle() : End Sub
    Public Sub ShowSupport(dev As AirDevice) : End Sub
    Public Sub GetDevice() : End Sub
    Public Sub SendControlLog(code As AirErrorCode, lngUseTime As Long) : End Sub
    Public Sub btnTopMost_Click(sender As Object, e As EventArgs) : End Sub

End Class
