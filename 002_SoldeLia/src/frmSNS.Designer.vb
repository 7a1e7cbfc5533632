Partial Class frmSNS
    Inherits frmPngBase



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
