<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVNC
    Inherits SoldeLia.frmPngBase

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    End Sub

    'Requise par le Concepteur Windows Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub
    Friend WithEvents ofdSaveImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tmrBluetoothDisconnect As System.Windows.Forms.Timer
    Friend WithEvents tmrBlueToothAutoConnect As System.Windows.Forms.Timer
End Class
