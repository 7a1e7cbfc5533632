Imports quameVik.Components

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBlueToothGuide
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
        Me.pnlContainer = New tbPanel()
        Me.picIcon = New PictureBox()
        Me.btnclose = New tbButton()
        Me.lnkCastTitle = New LinkLabel()
        Me.btnGet = New tbButton()
        Me.lnkCastText = New LinkLabel()
        Me.picLine = New PictureBox()
        Me.lnkSystemText = New LinkLabel()
        Me.lnkSystemTitle = New LinkLabel()
        Me.picSystem = New PictureBox()
        Me.SuspendLayout()
        Me.pnlContainer.Name = "pnlContainer"
        Me.picIcon.Name = "picIcon"
        Me.btnclose.Name = "btnclose"
        Me.lnkCastTitle.Name = "lnkCastTitle"
        Me.btnGet.Name = "btnGet"
        Me.lnkCastText.Name = "lnkCastText"
        Me.picLine.Name = "picLine"
        Me.lnkSystemText.Name = "lnkSystemText"
        Me.lnkSystemTitle.Name = "lnkSystemTitle"
        Me.picSystem.Name = "picSystem"
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.lnkCastTitle)
        Me.Controls.Add(Me.btnGet)
        Me.Controls.Add(Me.lnkCastText)
        Me.Controls.Add(Me.picLine)
        Me.Controls.Add(Me.lnkSystemText)
        Me.Controls.Add(Me.lnkSystemTitle)
        Me.Controls.Add(Me.picSystem)
        Me.Name = "frmBlueToothGuide"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlContainer As tbPanel
    Friend WithEvents picIcon As PictureBox
    Friend WithEvents btnclose As tbButton
    Friend WithEvents lnkCastTitle As LinkLabel
    Friend WithEvents btnGet As tbButton
    Friend WithEvents lnkCastText As LinkLabel
    Friend WithEvents picLine As PictureBox
    Friend WithEvents lnkSystemText As LinkLabel
    Friend WithEvents lnkSystemTitle As LinkLabel
    Friend WithEvents picSystem As PictureBox

End Class
