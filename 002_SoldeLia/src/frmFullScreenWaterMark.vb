''' <summary>
''' A form that exposes five click events, ignores the device name passed to its constructor, and
''' adds an extended window style bit to those the base form supplies.
''' </summary>
Public Class frmFullScreenWaterMark

    Public Event ListeningClick As EventHandler

    Public Event MicrophoneClick As EventHandler

    Public Event RotateClick As EventHandler

    Public Event FitClick As EventHandler

    Public Event CloseClick As EventHandler

    Public Sub New(strDeviceName As String)
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H8000000
            Return cp
        End Get
    End Property
End Class
