<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits frmPngBase

#Region "Windows 窗体设计器生成的代码"

#End Region

End Class
