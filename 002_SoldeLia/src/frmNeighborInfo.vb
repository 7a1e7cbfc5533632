' A small info panel about network access. The constructor stores the floating flag and assigns
' InfoType, whose setter fills the firewall help text and, because its image path is always empty,
' clears MainIcon and hides picIcon. Clicking the icon, either label or the install button only
' hides the panel.
Imports quameVik.Android

Public Class frmNeighborInfo
    Inherits frmAirBase

    Public Event OnBonjourInstallerExited(sender As Object, e As EventArgs)

    Public Sub New(type As NeighborInfoType, blnIsInFloating As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        Me.DoubleBuffered = True

        mblnIsInFloating = blnIsInFloating

        InfoType = type
    End Sub

    Private Sub SetText(type As NeighborInfoType)
        ' Settings.AppName fills the {0} placeholder; the text is the same for every type passed
        ' in.
        lblSubInfo.Text = Lang.GetLang(LangKey.Nearby_FirewallBlockingNearbyHelp_00, "Please allow {0} or AirDroidCast to access the network when Windows firewall shows up.", Settings.AppName)
        lnkHowToStart.Text = Lang.GetLang(LangKey.Nearby_FirewallBlockingNearbyHelp_01, "How to Start connection")

    End Sub

    Private mblnIsInFloating As Boolean

    Private mtype As NeighborInfoType
    Public Property InfoType As NeighborInfoType
        Get
            Return mtype
        End Get
        Set(value As NeighborInfoType)
            mtype = value

            SetText(value)

            Dim strImageFile = ""
            If strImageFile = "" Then
                Me.MainIcon = Nothing
                picIcon.Visible = False
                Exit Property
            End If

        End Set
    End Property
    Private mimg As Image
    Public Property MainIcon As Image
        Get
            Return mimg
        End Get
        Set(value As Image)
            ' SyncLock Me serializes setters on this instance; the icon is fixed at 20 by 20 and
            ' lblMainInfo moves to x = 5 even when the value is Nothing.
            SyncLock Me
                mimg = value
                picIcon.Image = mimg
                picIcon.Width = 20
                picIcon.Height = 20
                lblMainInfo.Left = 5
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' One handler serves the icon and both labels.
    ''' </summary>
    Private Sub picIcon_Click(sender As Object, e As EventArgs) Handles lblMainInfo.Click, picIcon.Click, lblSubInfo.Click
        Me.Visible = False
    End Sub

    Private Sub btnInstall_Click(sender As Object, e As EventArgs) Handles btnInstall.Click
        Me.Visible = False

    End Sub

    Private Sub lnkHowToStart_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHowToStart.LinkClicked


    End Sub

End Class
