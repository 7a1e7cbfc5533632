''' <summary>
''' Plain stand-in for the window that shows an iOS screen mirrored over AirPlay (a receiver and
''' renderer, not rebuilt here): the USB device windows hide such windows when a phone connects.
''' </summary>
Public Class frmAirPlayMirror
    Inherits frmPngBase

End Class
