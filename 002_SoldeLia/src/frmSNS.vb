''' <summary>
''' Shows a notice window with a free-trial button, a link that hides the notice, and an info link.
''' InitControls uses two UserConfig flags to decide whether the trial button appears.
''' btnKeepFree_Click either closes at once for a paid app that belongs to the user, or goes through
''' ApplyTrial, which opens the trial page and then closes. SkipNotice, the paid-app path and
''' ApplyTrial all send the same URequest(32, 300000, "") call to AirDroidClientService before
''' hiding or closing.
''' </summary>
Public Class frmSNS

    Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' Both flags must be True. If either is False the trial button stays hidden, and
        ' ApplyTrial can then only be reached by calling it directly.
        Me.btnKeepFree.Visible = UserConfig.Instance.FreeSpaceSupported AndAlso UserConfig.Instance.FreeTrial

    End Sub


    Private Sub ItemClicked(ByVal sender As Object, ByVal item As quameVik.CoreModule.skItemInfo)
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub SkipNotice()
        AirDroidClientService.Instance.URequest(32, 300000, "")
        Me.pnlContainer.Visible = False
    End Sub

    Private Sub lnkNoHint_LinkClicked() Handles lnkNoHint.LinkClicked
        ' Unlike SkipNotice, this only hides the panel and sends no request.
        Me.pnlContainer.Visible = False
    End Sub


    Private Sub frmSNS_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
    End Sub

    Private Sub frmSNS_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
    End Sub

    Private Sub frmSNS_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
    End Sub

    Private Sub btnKeepFree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKeepFree.Click
        ' And, unlike AndAlso, reads both properties either way. Both must be True to skip the
        ' trial page.
        If UserConfig.Instance.isPayApp And UserConfig.Instance.BelongToUser Then
            AirDroidClientService.Instance.URequest(32, 300000, "")
            Me.Close()
            Exit Sub
        End If
        ApplyTrial()
    End Sub

    Public Sub ApplyTrial()
        Dim langurl As String = UserConfig.Instance.Language
        ' A language starting with "zh" in any case, such as "zh-CN", drops the language segment,
        ' so the URL becomes FEEDBACK_URL + "index.php?r=trial". Any other value is inserted
        ' verbatim between the two parts.
        If UserConfig.Instance.Language.Length > 0 AndAlso UserConfig.Instance.Language.Substring(0, 2).ToLower = "zh" Then
            langurl = ""
        End If
        Dim url = Constants.FEEDBACK_URL + langurl + "index.php?r=trial"
        ' The trial page opens as a Post-type URL before the request is sent and the form closes.
        tbGUI.Instance.OpenUrl(tbGUI.UrlType.Post, url)
        AirDroidClientService.Instance.URequest(32, 300000, "")
        Me.Close()
    End Sub

    Private Sub RefreshView()
    End Sub

    Private Sub ClearView()
    End Sub

    Private Sub frmSNS_SNSDenied(ByVal name As String, ByVal denied As Boolean) Handles Me.SNSDenied
    End Sub

    Private Sub lblInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInfo.LinkClicked
        ' A Tag whose first two characters are "ht" in any case, such as "http" or "https", goes
        ' to the shell. Any other Tag is read as a packed value.
        If Not DirectCast(Me.lblInfo.Tag, String).Substring(0, 2).ToLower() = "ht" Then
            ' In a packed Tag, the first seven characters are parsed as an integer and reduced by
            ' a fixed constant to form OpenUrl's second argument. Characters 7 to 9 are skipped,
            ' and everything from index 10 on is the address. A Tag shorter than ten characters
            ' throws ArgumentOutOfRangeException.
            tbGUI.Instance.OpenUrl(DirectCast(Me.lblInfo.Tag, String).Substring(10, DirectCast(Me.lblInfo.Tag, String).Length - 10), CInt(DirectCast(Me.lblInfo.Tag, String).Substring(0, 7)) - 999998102)
        Else
            Diagnostics.Process.Start(DirectCast(Me.lblInfo.Tag, String))
        End If
    End Sub


    Private Sub picIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picIcon.Click
    End Sub

    Private Sub picLoading_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLoading.Click
    End Sub

    Private Sub frmSNS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnGet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGet.Click
    End Sub


End Class
