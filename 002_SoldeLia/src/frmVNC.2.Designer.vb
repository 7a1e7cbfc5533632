Partial Class frmVNC
    Inherits SoldeLia.frmPngBase

    Friend WithEvents ofdSaveImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tmrBluetoothDisconnect As System.Windows.Forms.Timer
    Friend WithEvents tmrBlueToothAutoConnect As System.Windows.Forms.Timer
End Class
