Partial Class frmFeedback
    Inherits frmPngBase



    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnclose As quameVik.Components.tbButton
    Private WithEvents WebBrowser As quameVik.Components.tbWebBrowserEx
End Class
