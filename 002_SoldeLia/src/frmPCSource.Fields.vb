' Declares the state of the PC source form: a shared instance slot with a shared lock object,
' annotation helpers, screen-capture folder and file fields, two panel visibility flags, a history
' window declared WithEvents so its events can be bound with Handles clauses, and two events for
' device info and casting.
Imports System.Net.Sockets
Imports quameVik.CoreModule
Imports quameVik.Android
Imports quameVik.WebRTC
Imports System.Drawing.Drawing2D
Imports AirDroid_CefSharp
Imports System.Media
Imports quameVik.Components
Imports System.Web
Imports System.IO
Imports CefSharp.WinForms

Partial Public Class frmPCSource
    Inherits frmPngBase
#Region "Properties"
    Private Shared mInstance As frmPCSource = Nothing
    Private Shared locker As Object = New Object

    Private mAnnotationHelper As AnnotationHelper
    Private mAnnotationWaterMarker As AnnotationWaterMarker

#Region "Shared Control"
    Public Property mPCFormState As PCFormState
#End Region

#Region "Local Control"
    Private FormatedString As String = ""
    Private strScreenCaptureFolderPath As String
    Private WithEvents strScreenCaptureFile As FileStream
    ''' <summary>
    ''' These flags start with the code text box panel marked as showing and the main body panel
    ''' marked as hidden.
    ''' </summary>
    Private pnlCodeTextBoxShowing As Boolean = True
    Private pnlMainBodyShowing As Boolean = False
    Private WithEvents mHistory As frmHistory

#Region "Events"
    Public Event OnShowDeviceInfo(sender As Object, e As skItemInfo)
    Public Event OnCasting As EventHandler(Of AirEventArgs(Of Boolean))
#End Region

#End Region
#End Region

End Class
