' Partial form that offers a choice of screenshot quality. The constructor keeps the passed
' definition and the three candidate definitions, then pre-checks the item matching the profile's
' saved quality option. Quality hands back the kept definition.
Imports System.Text.RegularExpressions
Imports quameVik.Android

Partial Public Class frmAirMirrorSwitchQuality
    Inherits frmPngBase

    Private em As ScreenshotDefinition

    Private MailRegex As New Regex("\w+(?:[-+.']\w+)*@\w+(?:[-.]\w+)*\.\w+(?:[-.]\w+)*")
    Private LDValue As ScreenshotDefinition, SDValue As ScreenshotDefinition, HDValue As ScreenshotDefinition

    Public Property NickName As String

    Public Sub New(type As ScreenshotDefinition, LDValue As ScreenshotDefinition, SDValue As ScreenshotDefinition, HDValue As ScreenshotDefinition)
        InitializeComponent()
        em = type
        Me.LDValue = LDValue
        Me.SDValue = SDValue
        Me.HDValue = HDValue
        ' Moves both line controls to the top of the z-order so overlapping items do not cover
        ' them.
        LSLine1.BringToFront()
        LSLine2.BringToFront()
        ' SuperQuality checks SDItem. Any option other than these three keys leaves every item
        ' unchecked.
        If Profile.QualityOption = AirModelKey.SuperQuality Then
            SDItem.Checked = True
        ElseIf Profile.QualityOption = AirModelKey.HDQuality Then
            HDItem.Checked = True
        ElseIf Profile.QualityOption = AirModelKey.LDQuality Then
            LDItem.Checked = True
        End If
    End Sub

    Protected Overrides Sub InitControls()
    End Sub


    Protected Overrides Sub SetInterface()
    End Sub


    Private Sub OnCancel(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnOK(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs)
    End Sub


    Private Sub txtMail_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub

    Private Sub OnSuccessClose()
    End Sub


    ''' <summary>
    ''' Returns the definition passed to the constructor as type. Nothing shown here reassigns it.
    ''' </summary>
    Public ReadOnly Property Quality As ScreenshotDefinition
        Get
            Return em
        End Get
    End Property
End Class
