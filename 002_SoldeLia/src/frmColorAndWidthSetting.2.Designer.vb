<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColorAndWidthSetting
    Inherits frmPngBase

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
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
        Me.tlpMain.Controls.Add(Me.rdbBlue)
        Me.tlpMain.Controls.Add(Me.rdbGreen)
        Me.tlpMain.Controls.Add(Me.rdbYellow)
        Me.tlpMain.Controls.Add(Me.rdbBlack)
        Me.tlpMain.Controls.Add(Me.rdbGray)
        Me.tlpMain.Controls.Add(Me.rdbCustomize)
        Me.tlpMain.Controls.Add(Me.picSeperator)
        Me.tlpMain.Controls.Add(Me.tlpWidth)
        Me.tlpMain.Controls.Add(Me.btnFontSize)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Name = "tlpMain"
        '
        'rdbRed
        '
        Me.rdbRed.Name = "rdbRed"
        '
        'rdbBlue
        '
        Me.rdbBlue.Name = "rdbBlue"
        '
        'rdbGreen
        '
        Me.rdbGreen.Name = "rdbGreen"
        '
        'rdbYellow
        '
        Me.rdbYellow.Name = "rdbYellow"
        '
        'rdbBlack
        '
        Me.rdbBlack.Name = "rdbBlack"
        '
        'rdbGray
        '
        Me.rdbGray.Name = "rdbGray"
        '
        'rdbCustomize
        '
        Me.rdbCustomize.Name = "rdbCustomize"
        '
        'tlpWidth
        '
        Me.tlpWidth.Controls.Add(Me.rdb4)
        Me.tlpWidth.Controls.Add(Me.rdb6)
        Me.tlpWidth.Controls.Add(Me.rdb10)
        Me.tlpWidth.Name = "tlpWidth"
        '
        'rdb4
        '
        Me.rdb4.Name = "rdb4"
        '
        'rdb6
        '
        Me.rdb6.Name = "rdb6"
        '
        'rdb10
        '
        Me.rdb10.Name = "rdb10"
        '
        'btnFontSize
        '
        Me.btnFontSize.Name = "btnFontSize"
        '
        'cmsFontSize
        '
        Me.cmsFontSize.Name = "cmsFontSize"
        '
        'picSeperator
        '
        Me.picSeperator.Name = "picSeperator"
        '
        'frmColorAndWidthSetting
        '
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "frmColorAndWidthSetting"
        Me.tlpWidth.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
