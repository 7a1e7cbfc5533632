<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAndroidFileBase
    Inherits frmAirBase

    Private components As System.ComponentModel.IContainer

    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub

    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
    End Sub

End Class
