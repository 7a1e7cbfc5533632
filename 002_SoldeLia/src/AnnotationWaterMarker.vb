''' <summary>
''' The watermark laid over the shared screen: the full-screen watermark window
''' (frmFullScreenWaterMark) under the name the screen-sharing form uses.
''' </summary>
Public Class AnnotationWaterMarker
    Inherits frmFullScreenWaterMark

    Public Sub New(ByVal strDeviceName As String)
        MyBase.New(strDeviceName)
    End Sub

End Class
