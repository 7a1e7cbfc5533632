''' <summary>
''' One queued redraw of the floating button window (frmFloatingButton keeps them in a queue).
''' </summary>
Public Class FlatingButtonDrawWindow
End Class
