<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPCSourceToolEx
    Inherits quameVik.Components.tbBaseGuiForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub
    Friend WithEvents btnScreenEx As quameVik.CoreModule.skButton
    Friend WithEvents pnlTool As quameVik.CoreModule.skPanel
    Friend WithEvents btnVoice As quameVik.CoreModule.skButton
    Friend WithEvents btnMIC As quameVik.CoreModule.skButton
    Friend WithEvents btnAudio As quameVik.CoreModule.skButton
    Friend WithEvents btnHandover As quameVik.CoreModule.skButton
    Friend WithEvents btnScreen As quameVik.CoreModule.skButton
    Friend WithEvents btnStopScreen As quameVik.CoreModule.skButton
    Friend WithEvents btnFlexible As quameVik.CoreModule.skButton
    Friend WithEvents pnlSplit3 As quameVik.CoreModule.skPanel
    Friend WithEvents pnlSplit1 As quameVik.CoreModule.skPanel
    Friend WithEvents pnlSplit2 As quameVik.CoreModule.skPanel
    Friend WithEvents SkPictureBox1 As quameVik.CoreModule.skPictureBox
End Class
