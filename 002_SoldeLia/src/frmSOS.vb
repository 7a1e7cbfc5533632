' Declares one part of a partial form class that holds class-wide shared state next to
' per-instance layout flags, two title-area controls and two events for showing or hiding device
' details.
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
    ''' Shared, so every instance of this form reads and writes the same string-keyed dictionary.
    ''' </summary>
    Private Shared mShownForms As New Dictionary(Of String, frmSOS)()
    ''' <summary>
    ''' Shared default of 430 by 660 pixels.
    ''' </summary>
    Private Shared mDefaultSize As New Size(430, 660)
    Private Shared mCode As String = String.Empty
    Private Shared mRemoteDevices As Dictionary(Of String, String)
    Private Shared mTotalFormCount As Integer
    Private Shared mDevice As Object = Nothing
    Private mblnManualResize As Boolean = False
    Private mblnRefreshShareCode As Boolean
    Private mPad As Integer
    Private mCaptionHeight As Integer
    ''' <summary>
    ''' WithEvents lets methods declared with Handles bind to this panel's events.
    ''' </summary>
    Friend WithEvents pnlTop As New quameVik.Components.tbPanel()
    Friend WithEvents lblTitle As New quameVik.Components.tbLabel()

    Public Event OnShowDeviceInfo As EventHandler
    Public Event OnHideDeviceInfo As EventHandler


#Region "多窗口"


#End Region

#Region "单窗口"

#Region "普通窗口"


#End Region

#End Region

    Public Sub UpdateTitle() : End Sub

End Class
