<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPCSourceTool
    Inherits quameVik.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPCSourceTool))
        Me.btnStopScreen = New quameVik.CoreModule.skButton()
        Me.btnScreenEx = New quameVik.CoreModule.skButton()
        Me.pnlTool = New quameVik.CoreModule.skPanel()
        Me.btnVoice = New quameVik.CoreModule.skButton()
        Me.btnMIC = New quameVik.CoreModule.skButton()
        Me.btnAudio = New quameVik.CoreModule.skButton()
        Me.btnHandover = New quameVik.CoreModule.skButton()
        Me.btnScreen = New quameVik.CoreModule.skButton()
        Me.SuspendLayout()
        '
        'btnStopScreen
        '
        Me.btnStopScreen.BackColor = System.Drawing.Color.Transparent
        Me.btnStopScreen.ButtonImage = CType(resources.GetObject("btnStopScreen.ButtonImage"), System.Drawing.Image)
        Me.btnStopScreen.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnStopScreen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.btnStopScreen.ForeColor = System.Drawing.Color.White
        Me.btnStopScreen.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnStopScreen.Location = New System.Drawing.Point(0, 9)
        Me.btnStopScreen.Name = "btnStopScreen"
        Me.btnStopScreen.Size = New System.Drawing.Size(30, 53)
        Me.btnStopScreen.TabIndex = 8
        Me.btnStopScreen.Text = "Stop"
        Me.btnStopScreen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStopScreen.UseVisualStyleBackColor = False
        '
        'btnScreenEx
        '
        Me.btnScreenEx.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenEx.ButtonImage = CType(resources.GetObject("btnScreenEx.ButtonImage"), System.Drawing.Image)
        Me.btnScreenEx.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnScreenEx.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.btnScreenEx.ForeColor = System.Drawing.Color.White
        Me.btnScreenEx.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnScreenEx.Location = New System.Drawing.Point(140, 9)
        Me.btnScreenEx.Name = "btnScreenEx"
        Me.btnScreenEx.Size = New System.Drawing.Size(30, 53)
        Me.btnScreenEx.TabIndex = 6
        Me.btnScreenEx.Text = ""
        Me.btnScreenEx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnScreenEx.UseVisualStyleBackColor = False
        '
        'pnlTool
        '
        Me.pnlTool.BackColor = System.Drawing.Color.Black
        Me.pnlTool.BackgroundColor = System.Drawing.Color.Transparent
        Me.pnlTool.BorderColor = System.Drawing.Color.Gray
        Me.pnlTool.Location = New System.Drawing.Point(-1, 44)
        Me.pnlTool.Name = "pnlTool"
        Me.pnlTool.Size = New System.Drawing.Size(30, 357)
        Me.pnlTool.TabIndex = 7
        '
        'btnVoice
        '
        Me.btnVoice.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice.ButtonImage = CType(resources.GetObject("btnVoice.ButtonImage"), System.Drawing.Image)
        Me.btnVoice.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnVoice.Enabled = False
        Me.btnVoice.Font = New System.Drawing.Font("Microsoft YaHei UI", 6.0!)
        Me.btnVoice.ForeColor = System.Drawing.Color.White
        Me.btnVoice.ImageSize = New System.Drawing.Size(18, 18)
        Me.btnVoice.Location = New System.Drawing.Point(5, 206)
        Me.btnVoice.Name = "btnVoice"
        Me.btnVoice.Size = New System.Drawing.Size(22, 36)
        Me.btnVoice.TabIndex = 3
        Me.btnVoice.Text = "Voice"
        Me.btnVoice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnVoice.UseVisualStyleBackColor = False
        '
        'btnMIC
        '
        Me.btnMIC.BackColor = System.Drawing.Color.Transparent
        Me.btnMIC.ButtonImage = CType(resources.GetObject("btnMIC.ButtonImage"), System.Drawing.Image)
        Me.btnMIC.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnMIC.Enabled = False
        Me.btnMIC.Font = New System.Drawing.Font("Microsoft YaHei UI", 6.0!)
        Me.btnMIC.ForeColor = System.Drawing.Color.White
        Me.btnMIC.ImageSize = New System.Drawing.Size(18, 18)
        Me.btnMIC.Location = New System.Drawing.Point(5, 258)
        Me.btnMIC.Name = "btnMIC"
        Me.btnMIC.Size = New System.Drawing.Size(22, 36)
        Me.btnMIC.TabIndex = 1
        Me.btnMIC.Text = "Mic"
        Me.btnMIC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMIC.UseVisualStyleBackColor = False
        '
        'btnAudio
        '
        Me.btnAudio.BackColor = System.Drawing.Color.Transparent
        Me.btnAudio.ButtonImage = CType(resources.GetObject("btnAudio.ButtonImage"), System.Drawing.Image)
        Me.btnAudio.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnAudio.Enabled = False
        Me.btnAudio.Font = New System.Drawing.Font("Microsoft YaHei UI", 6.0!)
        Me.btnAudio.ForeColor = System.Drawing.Color.White
        Me.btnAudio.ImageSize = New System.Drawing.Size(18, 18)
        Me.btnAudio.Location = New System.Drawing.Point(5, 310)
        Me.btnAudio.Name = "btnAudio"
        Me.btnAudio.Size = New System.Drawing.Size(22, 36)
        Me.btnAudio.TabIndex = 4
        Me.btnAudio.Text = "Audio"
        Me.btnAudio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAudio.UseVisualStyleBackColor = False
        '
        'btnHandover
        '
        Me.btnHandover.BackColor = System.Drawing.Color.Transparent
        Me.btnHandover.ButtonImage = CType(resources.GetObject("btnHandover.ButtonImage"), System.Drawing.Image)
        Me.btnHandover.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnHandover.Font = New System.Drawing.Font("Microsoft YaHei UI", 6.0!)
        Me.btnHandover.ForeColor = System.Drawing.Color.White
        Me.btnHandover.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnHandover.Location = New System.Drawing.Point(3, 362)
        Me.btnHandover.Name = "btnHandover"
        Me.btnHandover.Size = New System.Drawing.Size(26, 36)
        Me.btnHandover.TabIndex = 5
        Me.btnHandover.Text = "Handover"
        Me.btnHandover.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHandover.UseVisualStyleBackColor = False
        '
        'btnScreen
        '
        Me.btnScreen.BackColor = System.Drawing.Color.Black
        Me.btnScreen.ButtonImage = CType(resources.GetObject("btnScreen.ButtonImage"), System.Drawing.Image)
        Me.btnScreen.ButtonStyle = quameVik.CoreModule.ButtonStyle.SystemCtrl
        Me.btnScreen.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.btnScreen.ForeColor = System.Drawing.Color.White
        Me.btnScreen.ImageSize = New System.Drawing.Size(20, 20)
        Me.btnScreen.Location = New System.Drawing.Point(0, 22)
        Me.btnScreen.Name = "btnScreen"
        Me.btnScreen.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.btnScreen.Size = New System.Drawing.Size(170, 36)
        Me.btnScreen.TabIndex = 0
        Me.btnScreen.Text = "Screen"
        Me.btnScreen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnScreen.UseVisualStyleBackColor = False
        '
        'frmPCSourceTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(169, 399)
        Me.Controls.Add(Me.btnStopScreen)
        Me.Controls.Add(Me.btnScreenEx)
        Me.Controls.Add(Me.pnlTool)
        Me.Controls.Add(Me.btnVoice)
        Me.Controls.Add(Me.btnMIC)
        Me.Controls.Add(Me.btnAudio)
        Me.Controls.Add(Me.btnHandover)
        Me.Controls.Add(Me.btnScreen)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPCSourceTool"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ShowMenuBar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmPCSourceTool"
        Me.TitleFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStopScreen As quameVik.CoreModule.skButton
    Friend WithEvents btnScreenEx As quameVik.CoreModule.skButton
    Friend WithEvents pnlTool As quameVik.CoreModule.skPanel
    Friend WithEvents btnVoice As quameVik.CoreModule.skButton
    Friend WithEvents btnMIC As quameVik.CoreModule.skButton
    Friend WithEvents btnAudio As quameVik.CoreModule.skButton
    Friend WithEvents btnHandover As quameVik.CoreModule.skButton
    Friend WithEvents btnScreen As quameVik.CoreModule.skButton
End Class
