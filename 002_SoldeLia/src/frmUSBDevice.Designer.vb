Partial Class frmUSBDevice
    Inherits frmPngBase



    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
End Class
