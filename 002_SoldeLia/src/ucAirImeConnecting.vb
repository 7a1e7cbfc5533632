Imports System.ComponentModel

Partial Public Class ucAirImeConnecting

    ''' <summary>
    ''' Switches to DPI scaling after InitializeComponent, replacing the designer's font-based
    ''' scaling.
    ''' </summary>
    Public Sub New(ByVal type As AirIMETipType)

        ' This call is required by the designer.
        InitializeComponent()
        ' 自适应高DPI
        Me.AutoScaleMode = AutoScaleMode.Dpi

    End Sub
End Class
