Imports quameVik.Components
Imports quameVik.CoreModule

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFreeMembership
    Inherits frmPngBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnclose = New tbButton()
        Me.picIcon = New PictureBox()
        Me.pnlDragDrop = New tbPanel()
        Me.picLoading = New PictureBox()
        Me.lblHimt = New skLabel()
        Me.tmrHimt = New Timer(Me.components)
        Me.btnGet = New tbButton()
        Me.SuspendLayout()
        Me.btnclose.Name = "btnclose"
        Me.picIcon.Name = "picIcon"
        Me.pnlDragDrop.Name = "pnlDragDrop"
        Me.picLoading.Name = "picLoading"
        Me.lblHimt.Name = "lblHimt"
        Me.btnGet.Name = "btnGet"
        Me.pnlDragDrop.SetBounds(0, 0, 320, 30)
        Me.btnclose.SetBounds(326, 4, 28, 24)
        Me.btnclose.Text = "X"
        Me.picIcon.SetBounds(16, 40, 48, 48)
        Me.picLoading.SetBounds(76, 40, 16, 16)
        Me.lblHimt.SetBounds(76, 40, 268, 70)
        Me.btnGet.SetBounds(110, 124, 140, 32)
        Me.ClientSize = New System.Drawing.Size(360, 170)
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.pnlDragDrop)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.lblHimt)
        Me.Controls.Add(Me.btnGet)
        Me.Name = "frmFreeMembership"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents btnclose As tbButton
    Friend WithEvents picIcon As PictureBox
    Friend WithEvents pnlDragDrop As tbPanel
    Friend WithEvents picLoading As PictureBox
    Friend WithEvents lblHimt As skLabel
    Friend WithEvents tmrHimt As Timer
    Friend WithEvents btnGet As tbButton

End Class
