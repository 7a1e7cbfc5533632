Imports quameVik.Components

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAbout
    Inherits tbBaseGuiForm

    '窗体重写了 Dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它的。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnOfficialWebsite As tbButton
    Friend WithEvents btnPrivacyPolicy As tbButton
    Friend WithEvents lblReserved As System.Windows.Forms.Label
    Friend WithEvents lblContext As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHelp As tbButton
    Friend WithEvents btnUpdate As tbButton
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents btnFeedback As tbButton
End Class
