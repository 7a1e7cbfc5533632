<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColorAndWidthSetting
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.rdbRed = New quameVik.Components.tbRadioButton()
        Me.rdbBlue = New quameVik.Components.tbRadioButton()
        Me.rdbGreen = New quameVik.Components.tbRadioButton()
        Me.rdbYellow = New quameVik.Components.tbRadioButton()
        Me.rdbBlack = New quameVik.Components.tbRadioButton()
        Me.rdbGray = New quameVik.Components.tbRadioButton()
        Me.rdbCustomize = New quameVik.Components.tbRadioButton()
        Me.tlpWidth = New System.Windows.Forms.TableLayoutPanel()
        Me.rdb4 = New quameVik.Components.tbRadioButton()
        Me.rdb6 = New quameVik.Components.tbRadioButton()
        Me.rdb10 = New quameVik.Components.tbRadioButton()
        Me.btnFontSize = New quameVik.Components.tbButton()
        Me.cmsFontSize = New quameVik.Components.tbContextMenuStrip()
        Me.picSeperator = New quameVik.Components.tbPictureBox()
        Me.tlpMain.SuspendLayout()
        Me.tlpWidth.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.Controls.Add(Me.rdbRed)
        Me.tlpMain.Controls.Add(Me.rdbYellow)
        Me.tlpMain.Controls.Add(Me.rdbGreen)
        Me.tlpMain.Controls.Add(Me.rdbBlue)
        Me.tlpMain.Controls.Add(Me.rdbGray)
        Me.tlpMain.Controls.Add(Me.rdbBlack)
        Me.tlpMain.Controls.Add(Me.rdbCustomize)
        Me.tlpMain.ColumnCount = 7
        Me.tlpMain.RowCount = 1
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Size = New System.Drawing.Size(210, 30)
        Me.tlpMain.Name = "tlpMain"
        '
        'rdbRed
        '
        ' The swatch is the button's back colour (the custom colour's, as picked, too).
        Me.rdbRed.BackColor = System.Drawing.ColorTranslator.FromHtml("#dd3d36")
        Me.rdbRed.ColorNormal = System.Drawing.Color.White
        Me.rdbRed.ColorChecked = System.Drawing.Color.White
        Me.rdbRed.Size = New System.Drawing.Size(24, 24)
        Me.rdbRed.Name = "rdbRed"
        '
        'rdbBlue
        '
        Me.rdbBlue.BackColor = System.Drawing.ColorTranslator.FromHtml("#3a89c9")
        Me.rdbBlue.ColorNormal = System.Drawing.Color.White
        Me.rdbBlue.ColorChecked = System.Drawing.Color.White
        Me.rdbBlue.Size = New System.Drawing.Size(24, 24)
        Me.rdbBlue.Name = "rdbBlue"
        '
        'rdbGreen
        '
        Me.rdbGreen.BackColor = System.Drawing.ColorTranslator.FromHtml("#58b6b8")
        Me.rdbGreen.ColorNormal = System.Drawing.Color.White
        Me.rdbGreen.ColorChecked = System.Drawing.Color.White
        Me.rdbGreen.Size = New System.Drawing.Size(24, 24)
        Me.rdbGreen.Name = "rdbGreen"
        '
        'rdbYellow
        '
        Me.rdbYellow.BackColor = System.Drawing.ColorTranslator.FromHtml("#e9c01b")
        Me.rdbYellow.ColorNormal = System.Drawing.Color.White
        Me.rdbYellow.ColorChecked = System.Drawing.Color.White
        Me.rdbYellow.Size = New System.Drawing.Size(24, 24)
        Me.rdbYellow.Name = "rdbYellow"
        '
        'rdbBlack
        '
        Me.rdbBlack.BackColor = System.Drawing.ColorTranslator.FromHtml("#000000")
        Me.rdbBlack.ColorNormal = System.Drawing.Color.White
        Me.rdbBlack.ColorChecked = System.Drawing.Color.White
        Me.rdbBlack.Size = New System.Drawing.Size(24, 24)
        Me.rdbBlack.Name = "rdbBlack"
        '
        'rdbGray
        '
        Me.rdbGray.BackColor = System.Drawing.ColorTranslator.FromHtml("#c0c3d5")
        Me.rdbGray.ColorNormal = System.Drawing.Color.White
        Me.rdbGray.ColorChecked = System.Drawing.Color.White
        Me.rdbGray.Size = New System.Drawing.Size(24, 24)
        Me.rdbGray.Name = "rdbGray"
        '
        'rdbCustomize
        '
        Me.rdbCustomize.BackColor = System.Drawing.ColorTranslator.FromHtml("#8e44ad")
        Me.rdbCustomize.ColorNormal = System.Drawing.Color.White
        Me.rdbCustomize.ColorChecked = System.Drawing.Color.White
        Me.rdbCustomize.Size = New System.Drawing.Size(24, 24)
        Me.rdbCustomize.Name = "rdbCustomize"
        '
        'tlpWidth
        '
        Me.tlpWidth.Controls.Add(Me.rdb4)
        Me.tlpWidth.Controls.Add(Me.rdb6)
        Me.tlpWidth.Controls.Add(Me.rdb10)
        Me.tlpWidth.ColumnCount = 3
        Me.tlpWidth.RowCount = 1
        Me.tlpWidth.Location = New System.Drawing.Point(0, 31)
        Me.tlpWidth.Size = New System.Drawing.Size(210, 30)
        Me.tlpWidth.Name = "tlpWidth"
        '
        'rdb4
        '
        Me.rdb4.Text = "4"
        Me.rdb4.Size = New System.Drawing.Size(60, 24)
        Me.rdb4.Name = "rdb4"
        '
        'rdb6
        '
        Me.rdb6.Text = "6"
        Me.rdb6.Size = New System.Drawing.Size(60, 24)
        Me.rdb6.Name = "rdb6"
        '
        'rdb10
        '
        Me.rdb10.Text = "10"
        Me.rdb10.Size = New System.Drawing.Size(60, 24)
        Me.rdb10.Name = "rdb10"
        '
        'btnFontSize
        '
        Me.btnFontSize.Location = New System.Drawing.Point(3, 34)
        Me.btnFontSize.Size = New System.Drawing.Size(100, 24)
        Me.btnFontSize.Name = "btnFontSize"
        '
        'cmsFontSize
        '
        Me.cmsFontSize.Name = "cmsFontSize"
        '
        'picSeperator
        '
        Me.picSeperator.BackColor = System.Drawing.Color.LightGray
        Me.picSeperator.Location = New System.Drawing.Point(0, 30)
        Me.picSeperator.Size = New System.Drawing.Size(210, 1)
        Me.picSeperator.Name = "picSeperator"
        '
        'frmColorAndWidthSetting
        '
        Me.ClientSize = New System.Drawing.Size(210, 61)
        Me.Controls.Add(Me.btnFontSize)
        Me.Controls.Add(Me.picSeperator)
        Me.Controls.Add(Me.tlpWidth)
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "frmColorAndWidthSetting"
        Me.tlpMain.ResumeLayout(False)
        Me.tlpWidth.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rdbRed As quameVik.Components.tbRadioButton
    Friend WithEvents rdbBlue As quameVik.Components.tbRadioButton
    Friend WithEvents rdbGreen As quameVik.Components.tbRadioButton
    Friend WithEvents rdbYellow As quameVik.Components.tbRadioButton
    Friend WithEvents rdbBlack As quameVik.Components.tbRadioButton
    Friend WithEvents rdbGray As quameVik.Components.tbRadioButton
    Friend WithEvents rdbCustomize As quameVik.Components.tbRadioButton
    Friend WithEvents tlpWidth As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rdb4 As quameVik.Components.tbRadioButton
    Friend WithEvents rdb6 As quameVik.Components.tbRadioButton
    Friend WithEvents rdb10 As quameVik.Components.tbRadioButton
    Friend WithEvents btnFontSize As quameVik.Components.tbButton
    Friend WithEvents cmsFontSize As quameVik.Components.tbContextMenuStrip
    Friend WithEvents picSeperator As quameVik.Components.tbPictureBox
End Class
