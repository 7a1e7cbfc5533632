<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedbackWithTransfer
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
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
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents btnSend As quameVik.Components.tbButton
    Friend WithEvents pbUpload As quameVik.Components.tbControlBar
    Friend WithEvents ofdAttachments As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblSendInfo As System.Windows.Forms.Label
    Friend WithEvents picSuccess As quameVik.Components.tbPictureBox
    Friend WithEvents pnlMain As quameVik.Components.tbPanel
    Friend WithEvents lblSplit As quameVik.Components.tbLabel
    Friend WithEvents TbLabel1 As quameVik.Components.tbLabel
    Friend WithEvents picAttachment As quameVik.Components.tbPictureBox
    Friend WithEvents lblAttachment As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlFile As quameVik.Components.tbPanel
    Friend WithEvents btnRemove As quameVik.Components.tbButton
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents picUploading As quameVik.Components.tbPictureBox
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlSuccess As quameVik.Components.tbPanel
    Friend WithEvents btnNew As quameVik.Components.tbButton
    Friend WithEvents lblSuccess As System.Windows.Forms.Label
    Friend WithEvents picSending As quameVik.Components.tbPictureBox
    Friend WithEvents lblStatus As System.Windows.Forms.LinkLabel
    Friend WithEvents rtxtContent As SoldeLia.tbRichTextBoxMenu
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents pnlContent As quameVik.Components.tbPanel
    Friend WithEvents pnlWeb As quameVik.Components.tbPanel
    Friend WithEvents btnmini As quameVik.Components.tbButton
    Friend WithEvents btnclose As quameVik.Components.tbButton
End Class
