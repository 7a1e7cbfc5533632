<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSNS
    Inherits frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Friend WithEvents lblInfo As quameVik.CoreModule.skLabel
    Friend WithEvents btnGet As quameVik.Components.tbButton
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lnkNoHint As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrTimer As System.Windows.Forms.Timer
    Friend WithEvents btnKeepFree As quameVik.Components.tbButton
    Friend WithEvents lblRecevice As quameVik.CoreModule.skLabel
End Class
