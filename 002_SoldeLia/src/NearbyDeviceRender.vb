' Draws device-list rows through DeviceRendererBase: RenderItem prints the item bounds to the
' debug output, lets the base class draw, and reports the item as handled, while DrawBackground
' draws nothing. The fields keep state images, a 36-pixel icon size and a (62, 22) text offset.
Imports BrightIdeasSoftware
Imports quameVik.Android

Public Class NearbyDeviceRender
    Inherits DeviceRendererBase

    Private imgStateFailed As Image = My.Resources.welcome_state_failed
    Private imgStateDisconnected As Image = My.Resources.welcome_state_disconnected
    Private imgStateConnected As Image = My.Resources.welcome_state_connected
    Private iconSize As Integer = 36
    Private textPos As Point = New Point(62, 22)
    Private imgSuffixHover As Image
    Private mfontMain As Font
    Private mimgArrowRight As Image = imgSuffixHover

    Public Sub New()
    End Sub
    Public Overloads Overrides Function RenderItem(e As System.Windows.Forms.DrawListViewItemEventArgs, g As System.Drawing.Graphics, itemBounds As System.Drawing.Rectangle, rowObject As Object) As Boolean
        Debug.Print("itembounds" & itemBounds.X.ToString & ", ltop:" & itemBounds.Top & ",lleft:" & itemBounds.Left)
        MyBase.RenderItem(e, g, itemBounds, rowObject)

        ' Returning True tells ObjectListView the renderer handled the item, so no default drawing
        ' follows.
        Return True
    End Function

    Protected Overrides Sub DrawBackground(g As System.Drawing.Graphics, r As System.Drawing.Rectangle)

    End Sub


End Class
