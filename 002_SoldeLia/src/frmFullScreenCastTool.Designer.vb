<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFullScreenCastTool
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLine = New quameVik.Components.tbPanel()
        Me.btnExit = New quameVik.Components.tbButton()
        Me.btnFit = New quameVik.Components.tbButton()
        Me.btnRotation = New quameVik.Components.tbButton()
        Me.btnSwitch = New quameVik.Components.tbButton()
        Me.btnMicrophone = New quameVik.CoreModule.skButton()
        Me.cmsListening = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.TbPanel1 = New quameVik.Components.tbPanel()
        Me.btnControl = New quameVik.Components.tbButton()
        Me.btnBack = New quameVik.Components.tbButton()
        Me.btnHome = New quameVik.Components.tbButton()
        Me.btnTask = New quameVik.Components.tbButton()
        Me.btnControlCenter = New quameVik.Components.tbButton()
        Me.btnNotification = New quameVik.Components.tbButton()
        Me.TbPanel2 = New quameVik.Components.tbPanel()
        Me.btnControlHelp = New quameVik.Components.tbButton()
        Me.btnUp = New quameVik.Components.tbButton()
        Me.btnDown = New quameVik.Components.tbButton()
        Me.btnShortcutKey = New quameVik.Components.tbButton()
        Me.cmuShortCut = New quameVik.Components.tbContextMenuStrip(Me.components)
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIME = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCloseScreen = New quameVik.Components.tbButton()
        Me.btnCoordinate = New quameVik.Components.tbButton()
        Me.btnListening = New quameVik.CoreModule.skButton()
        Me.SuspendLayout()
        '
        'tlpMain: the tool buttons in one row
        '
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.RowCount = 1
        Me.tlpMain.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnBack, Me.btnHome, Me.btnTask, Me.btnControlCenter, Me.btnNotification, Me.btnFit, Me.btnRotation, Me.btnSwitch, Me.btnListening, Me.btnMicrophone, Me.btnControl, Me.btnControlHelp, Me.btnUp, Me.btnDown, Me.btnShortcutKey, Me.btnCoordinate, Me.btnCloseScreen, Me.btnExit})
        '
        'pnlLine
        '
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLine.Height = 1
        '
        'cmuShortCut
        '
        Me.cmuShortCut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAll, Me.tsmiCopy, Me.tsmiCut, Me.tsmiPaste, Me.tsmiUndo, Me.tsmiIME})
        '
        'frmFullScreenCastTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(860, 40)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.pnlLine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFullScreenCastTool"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents pnlLine As quameVik.Components.tbPanel
    Friend WithEvents btnExit As quameVik.Components.tbButton
    Friend WithEvents btnFit As quameVik.Components.tbButton
    Friend WithEvents btnRotation As quameVik.Components.tbButton
    Friend WithEvents btnSwitch As quameVik.Components.tbButton
    Friend WithEvents btnMicrophone As quameVik.CoreModule.skButton
    Friend WithEvents cmsListening As quameVik.Components.tbContextMenuStrip
    Friend WithEvents TbPanel1 As quameVik.Components.tbPanel
    Friend WithEvents btnControl As quameVik.Components.tbButton
    Friend WithEvents btnBack As quameVik.Components.tbButton
    Friend WithEvents btnHome As quameVik.Components.tbButton
    Friend WithEvents btnTask As quameVik.Components.tbButton
    Friend WithEvents btnControlCenter As quameVik.Components.tbButton
    Friend WithEvents btnNotification As quameVik.Components.tbButton
    Friend WithEvents TbPanel2 As quameVik.Components.tbPanel
    Friend WithEvents btnControlHelp As quameVik.Components.tbButton
    Friend WithEvents btnUp As quameVik.Components.tbButton
    Friend WithEvents btnDown As quameVik.Components.tbButton
    Friend WithEvents btnShortcutKey As quameVik.Components.tbButton
    Friend WithEvents cmuShortCut As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiSelectAll As ToolStripMenuItem
    Friend WithEvents tsmiCopy As ToolStripMenuItem
    Friend WithEvents tsmiCut As ToolStripMenuItem
    Friend WithEvents tsmiPaste As ToolStripMenuItem
    Friend WithEvents tsmiUndo As ToolStripMenuItem
    Friend WithEvents tsmiIME As ToolStripMenuItem
    Friend WithEvents btnCloseScreen As quameVik.Components.tbButton
    Friend WithEvents btnCoordinate As quameVik.Components.tbButton
    Friend WithEvents btnListening As quameVik.CoreModule.skButton
End Class
