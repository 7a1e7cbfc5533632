Imports quameVik.Android
Imports quameVik.CoreFoundation
Public Class ucTrust

    Private checked As Boolean


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.BackColor = Color.White

        ' Both panels are set white to match the control's own background.
        Me.pnlTrustDevice.BackColor = Color.White
        Me.pnlNoTrust.BackColor = Color.White


        ' Fill docking sizes the control to its parent, overriding the designer size.
        Me.Dock = DockStyle.Fill

        Me.InitControl()


    End Sub

    Private Sub InitControl()


    End Sub

    Private Sub BindRemark()


    End Sub

    Private Sub BindTrustList()
    End Sub


    Private Sub dgvTrustList_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    Private Sub ShowTrust(device As AirDevice)


    End Sub

    Private Sub BindTrustList(devices As List(Of AirDevice))

    End Sub


    Public Sub ShowTrust()


    End Sub


    Private Sub cmsDelete_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub


End Class
