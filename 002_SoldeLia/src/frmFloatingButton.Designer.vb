<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFloatingButton
    Inherits TransparencyForm

    '释放对象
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmMouseEnter = New System.Windows.Forms.Timer(Me.components)
        Me.tmMouseMove = New System.Windows.Forms.Timer(Me.components)
        Me.tmCheckLoaction = New System.Windows.Forms.Timer(Me.components)
        Me.cmsFlatingButton = New quameVik.Components.tbContextMenuStrip()
        Me.smiOpenMainForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiOpenSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiHideFlatingButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiHideFlatingButtonAlways = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiMarginConceal = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTopMost = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparency = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparencyNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparency90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparency80 = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparency70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparency50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.smiTransparency25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsFlatingButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsFlatingButton
        '
        Me.cmsFlatingButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiOpenMainForm, Me.smiOpenSetting, Me.smiHideFlatingButton, Me.smiHideFlatingButtonAlways, Me.smiMarginConceal, Me.smiTopMost, Me.smiTransparency})
        Me.cmsFlatingButton.Name = "cmsFlatingButton"
        Me.cmsFlatingButton.BGColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.smiTransparency.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.smiTransparencyNo, Me.smiTransparency90, Me.smiTransparency80, Me.smiTransparency70, Me.smiTransparency50, Me.smiTransparency25})
        Me.smiOpenMainForm.Name = "smiOpenMainForm"
        Me.smiOpenMainForm.Text = "Open main window"
        Me.smiOpenSetting.Name = "smiOpenSetting"
        Me.smiOpenSetting.Text = "Settings"
        Me.smiHideFlatingButton.Name = "smiHideFlatingButton"
        Me.smiHideFlatingButton.Text = "Hide"
        Me.smiHideFlatingButtonAlways.Name = "smiHideFlatingButtonAlways"
        Me.smiHideFlatingButtonAlways.Text = "Always hide"
        Me.smiMarginConceal.Name = "smiMarginConceal"
        Me.smiMarginConceal.Text = "Hide at the edge"
        Me.smiTopMost.Name = "smiTopMost"
        Me.smiTopMost.Text = "Always on top"
        Me.smiTransparency.Name = "smiTransparency"
        Me.smiTransparency.Text = "Transparency"
        Me.smiTransparencyNo.Name = "smiTransparencyNo"
        Me.smiTransparencyNo.Text = "None"
        Me.smiTransparency90.Name = "smiTransparency90"
        Me.smiTransparency90.Text = "90%"
        Me.smiTransparency80.Name = "smiTransparency80"
        Me.smiTransparency80.Text = "80%"
        Me.smiTransparency70.Name = "smiTransparency70"
        Me.smiTransparency70.Text = "70%"
        Me.smiTransparency50.Name = "smiTransparency50"
        Me.smiTransparency50.Text = "50%"
        Me.smiTransparency25.Name = "smiTransparency25"
        Me.smiTransparency25.Text = "25%"
        AddHandler Me.smiOpenMainForm.Click, AddressOf Me.smiOpenMainForm_Click
        AddHandler Me.smiOpenSetting.Click, AddressOf Me.smiOpenSetting_Click
        AddHandler Me.smiHideFlatingButton.Click, AddressOf Me.smiHideFlatingButton_Click
        '
        'frmFloatingButton
        '
        Me.ClientSize = New System.Drawing.Size(56, 56)
        Me.ContextMenuStrip = Me.cmsFlatingButton
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFloatingButton"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.cmsFlatingButton.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents tmMouseEnter As System.Windows.Forms.Timer
    Friend WithEvents cmsFlatingButton As quameVik.Components.tbContextMenuStrip
    Friend WithEvents smiOpenMainForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiOpenSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiHideFlatingButton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiHideFlatingButtonAlways As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiMarginConceal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTopMost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparencyNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency80 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiTransparency25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmMouseMove As System.Windows.Forms.Timer
    Friend WithEvents tmCheckLoaction As System.Windows.Forms.Timer

End Class
