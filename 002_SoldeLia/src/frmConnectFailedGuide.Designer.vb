<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConnectFailedGuide
    Inherits frmAirBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectFailedGuide))
        picHowAuth = New PictureBox()
        lblHowAuthContent = New LinkLabel()
        btnRetry = New quameVik.Components.tbButton()
        CType(picHowAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' picHowAuth
        ' 
        picHowAuth.Image = My.Resources.how_auth_connect_failed_guide
        picHowAuth.Location = New Point(40, 44)
        picHowAuth.Name = "picHowAuth"
        picHowAuth.Size = New Size(677, 528)
        picHowAuth.SizeMode = PictureBoxSizeMode.Zoom
        picHowAuth.TabIndex = 1
        picHowAuth.TabStop = False
        ' 
        ' lblHowAuthContent
        ' 
        lblHowAuthContent.AutoSize = True
        lblHowAuthContent.Font = New Font("微软雅黑", 16F)
        lblHowAuthContent.Location = New Point(40, 589)
        lblHowAuthContent.Name = "lblHowAuthContent"
        lblHowAuthContent.Size = New Size(607, 92)
        lblHowAuthContent.TabIndex = 17
        lblHowAuthContent.TabStop = True
        lblHowAuthContent.Text = resources.GetString("lblHowAuthContent.Text")
        lblHowAuthContent.Visible = False
        ' 
        ' btnRetry
        ' 
        btnRetry.Font = New Font("微软雅黑", 15F)
        btnRetry.Location = New Point(258, 735)
        btnRetry.Name = "btnRetry"
        btnRetry.Size = New Size(221, 62)
        btnRetry.TabIndex = 18
        btnRetry.Text = "tbButton1"
        ' 
        ' frmConnectFailedGuide
        ' 
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(756, 820)
        Controls.Add(btnRetry)
        Controls.Add(lblHowAuthContent)
        Controls.Add(picHowAuth)
        Name = "frmConnectFailedGuide"
        StartPosition = FormStartPosition.CenterScreen
        Text = resources.GetString("$this.Text")
        CType(picHowAuth, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents picHowAuth As PictureBox
    Friend WithEvents lblHowAuthContent As LinkLabel
    Friend WithEvents btnRetry As quameVik.Components.tbButton

End Class
