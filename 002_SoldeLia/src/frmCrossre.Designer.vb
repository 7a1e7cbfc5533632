Imports quameVik.CoreModule

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCrossre
    Inherits frmPngBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmCrossre"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents picAdImg As skPictureBoxEx

End Class
