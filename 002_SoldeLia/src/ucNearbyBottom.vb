Imports quameVik.Components
Imports quameVik.CoreFoundation

Public Class ucNearbyBottom

    Public Event OnClickSearching(sender As Object, e As EventArgs)

    Private frmNearbyNoDeviceGuide As frmNearbyNoDeviceGuide
    Private toolTipGuide As System.Windows.Forms.ToolTip

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        Me.lblSearchGuide.SetForeColor(Color.FromArgb(51, 165, 242))
        Me.lblSearchGuide.SetActiveLinkColor(Color.FromArgb(51, 165, 242))
        ' Both texts come from the language table and replace the designer text.
        Me.lblSearching.Text = Languages.Trim("AirMirrorSearchingDevice", "Searching...")
        Me.lblSearchGuide.Text = Languages.Trim("Common_Table_Reset", "Reset")

        AddHandler lblSearchGuide.LinkClicked, AddressOf Me.lblSearchGuide_LinkClicked
        AddHandler picScan.DoubleClick, AddressOf Me.picScan_DoubleClick


    End Sub


    ''' <summary>
    ''' The reset link raises OnClickSearching with this control as sender, not the link label.
    ''' </summary>
    Private Sub lblSearchGuide_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        RaiseEvent OnClickSearching(Me, e)

    End Sub

    ''' <summary>
    ''' A double click on the scan picture searches again, as the link does.
    ''' </summary>
    Private Sub picScan_DoubleClick(sender As Object, e As EventArgs)
        RaiseEvent OnClickSearching(Me, e)
    End Sub

End Class
