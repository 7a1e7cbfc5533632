' A closable tip window that shows a localized troubleshooting hint, sits 20 pixels right of
' AirPoint.X, and only hides itself when closed.
Imports quameVik.Components

Public Class frmNearbyTip
    Inherits tbBaseGuiForm

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        lblTip.Text = Lang.GetLang(LangKey.Nearby_TroubleShooting_00, "Unable to see your device? Please check Troubleshooting Guide.")

        Me.Left = AirPoint.X + 20
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Visible = False
    End Sub
End Class
