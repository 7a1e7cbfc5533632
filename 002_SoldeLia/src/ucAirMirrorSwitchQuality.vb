' A user control that lets the user choose LD, SD or HD screenshot quality and labels each radio
' button with the resolution passed in for it. The Quality property holds the state: the
' constructor and every radio click set it, and the setter stores the value and checks the
' matching button.
Imports quameVik.Components
Imports quameVik.CoreFoundation

Public Class ucAirMirrorSwitchQuality

    Private langMgr As LanguageInterface
    Public Event OnOK As EventHandler
    Public Event OnCancel As EventHandler

    Sub New(quality As quameVik.Android.ScreenshotDefinition, LDValue As quameVik.Android.ScreenshotDefinition, SDValue As quameVik.Android.ScreenshotDefinition, HDValue As quameVik.Android.ScreenshotDefinition)

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        langMgr = New LanguageInterface(CoreFoundation.Languages)

        Me.lblTitle.Text = CoreFoundation.Languages.Trim("Android_AirMirrorSwitchQuality")
        Me.btnCancel.Text = CoreFoundation.Languages.Trim("Android_btnCancel")
        Me.btnOK.Text = CoreFoundation.Languages.Trim("Android_btnOK")
        ' With an LDValue of 640 by 480, this label reads "LD (640X480)".
        Me.rdbLD.Text = "LD (" & LDValue.Width & "X" & LDValue.Height & ")"
        Me.rdbSD.Text = "SD (" & SDValue.Width & "X" & SDValue.Height & ")"
        Me.rdbHD.Text = "HD (" & HDValue.Width & "X" & HDValue.Height & ")"

        ' Quality is set after the labels are filled, and it goes through the setter so the right
        ' button starts checked.
        Me.Quality = quality

        AddHandler rdbHD.Click, AddressOf Me.rdbHD_Click
        AddHandler rdbLD.Click, AddressOf Me.rdbLD_Click
        AddHandler rdbSD.Click, AddressOf Me.rdbSD_Click

    End Sub

    Private _quality As quameVik.Android.ScreenshotDefinition
    Public Property Quality As quameVik.Android.ScreenshotDefinition
        Get
            Return _quality
        End Get
        Set(value As quameVik.Android.ScreenshotDefinition)
            _quality = value

            ' A value other than LD or SD, including HD, falls to Case Else and checks HD.
            Select Case value
                Case quameVik.Android.ScreenshotDefinition.LD

                    rdbLD.setChecked(True)

                Case quameVik.Android.ScreenshotDefinition.SD

                    rdbSD.setChecked(True)

                Case Else

                    rdbHD.setChecked(True)

            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each click handler goes through Quality rather than _quality, so the stored value and the
    ''' checked button stay in step.
    ''' </summary>
    Private Sub rdbLD_Click(sender As Object, e As EventArgs)

        Me.Quality = quameVik.Android.ScreenshotDefinition.LD

    End Sub

    Private Sub rdbSD_Click(sender As Object, e As EventArgs)

        Me.Quality = quameVik.Android.ScreenshotDefinition.SD

    End Sub

    Private Sub rdbHD_Click(sender As Object, e As EventArgs)

        Me.Quality = quameVik.Android.ScreenshotDefinition.HD

    End Sub

End Class
