' A guide window with two actions: its button passes a fixed help page address to
' WebHelper.OpenUrlByBrowser, and both system links start RunDll32 to open the Windows Bluetooth
' control panel. Browser_NotSameThread attaches two of the link handlers to a tbWebBrowserEx's
' navigation events, and the mouse, load and double-click handlers have empty bodies.
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.CoreModule

Public Class frmBlueToothGuide

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "事件传递"

#Region "UI"

    Protected Overrides Sub InitControls()
        Me.Text = Me.Name

    End Sub

    ''' <summary>
    ''' Navigating is routed to LlnkCastText_LinkClicked and Navigated to LlnkCastTitle_LinkClicked;
    ''' AddHandler does not check for an earlier attachment, so calling this twice for one browser
    ''' runs each handler twice per event.
    ''' </summary>
    Private Sub Browser_NotSameThread(sender As tbWebBrowserEx)
        AddHandler sender.Navigating, AddressOf LlnkCastText_LinkClicked
        AddHandler sender.Navigated, AddressOf LlnkCastTitle_LinkClicked

    End Sub

    Private Sub LlnkCastTitle_LinkClicked(sender As Object, e As EventArgs)

    End Sub

    Private Sub LlnkCastText_LinkClicked(sender As Object, e As EventArgs)
    End Sub

    Private Sub GuidePnlContanierDoubleClick()

    End Sub

    Private Sub GuidePicBoxDoubleClick()
    End Sub

    Private Sub lnkCastText_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCastText.LinkClicked
    End Sub

    Private Sub GuideBaseFormDoubleClick()
    End Sub

    Private Sub GuideBaseFormMouseDown()
    End Sub

    Private Sub _BaseFormMouseDown(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseDown

    End Sub

    Private Sub _BaseFormMouseUp(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseUp

    End Sub

    Private Sub FrmBasgFormMouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub btnGet_Click() Handles btnGet.Click
        WebHelper.OpenUrlByBrowser("https://cast.zenvitor.com/doc/html/zh.html#/iOS_receiver_document/help")
    End Sub

    Private Sub lnkSystemTitle_LinkClicked() Handles lnkSystemTitle.LinkClicked
        ' The System folder path is wrapped in quotes so a path with spaces stays one program
        ' name; shell32's Control_RunDLL then loads bthprops.cpl, the Bluetooth settings applet.
        Shell("""" & Environment.GetFolderPath(Environment.SpecialFolder.System) & "\RunDll32.exe"" shell32.dll,Control_RunDLL bthprops.cpl")

    End Sub

    Private Sub lnkSystemText_LinkClicked() Handles lnkSystemText.LinkClicked
        ' Same command as the title link, so the text and the title lead to the same panel.
        Shell("""" & Environment.GetFolderPath(Environment.SpecialFolder.System) & "\RunDll32.exe"" shell32.dll,Control_RunDLL bthprops.cpl")
    End Sub

#End Region
#End Region

End Class
