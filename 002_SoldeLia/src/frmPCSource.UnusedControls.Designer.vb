Partial Class frmPCSource
    Inherits frmPngBase

    Friend WithEvents btnMini As quameVik.Components.tbButton
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents SkPictureBox2 As quameVik.CoreModule.skPictureBox
    Friend WithEvents pnlWait As quameVik.CoreModule.skPanel
    Friend WithEvents picGifConnecting As quameVik.CoreModule.skPictureBox
    Friend WithEvents btnOK As quameVik.Components.tbButton
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents TbButton1 As quameVik.Components.tbButton
    Friend WithEvents TbButton2 As quameVik.Components.tbButton
End Class
