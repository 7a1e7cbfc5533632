Imports quameVik.Android
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' Picker tile. The checked state is kept as the image panel's border, not in mChecked.
''' </summary>
Public Class ucFullScreenDeviceItem
    Public Event CheckChanged As EventHandler
    Public Sub New(dev As AirDevice)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Image = dev.Image
        lblDeviceName.Text = dev.DeviceName
        ' Only clicks on the image toggle the tile. Clicks on the name label don't.
        AddHandler pnlImage.MouseClick, AddressOf _MouseClick
        Device = dev
    End Sub

    Public Property Image As Image
        Get
            Return pnlImage.BackgroundImage
        End Get
        Set(value As Image)
            pnlImage.BackgroundImage = value
        End Set
    End Property
    Dim mChecked As Boolean
    Public Property Checked As Boolean
        Get
            Return pnlImage.SDrawBorder
        End Get
        Set(value As Boolean)
            pnlImage.SDrawBorder = value
            If value Then
                RaiseEvent CheckChanged(Me, Nothing)
            End If
        End Set
    End Property


    Public Property Device As AirDevice
    Private Sub _MouseClick(sender As Object, e As MouseEventArgs)
        ' A click that checks the tile raises CheckChanged from the setter. A click that unchecks it
        ' raises it here.
        Checked = Not Checked
        If Not Checked Then
            RaiseEvent CheckChanged(Me, Nothing)
        End If
    End Sub

End Class
