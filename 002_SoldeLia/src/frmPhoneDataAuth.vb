' Shows a form that explains how to allow file access on the phone. It fills its two labels and
' the retry button with localized text from ResourceClass when SetInterface runs. Clicking either
' link label opens a help link. The constructor keeps only the application; it does not store the
' module type or the remote-permission flag.
Imports quameVik.Components

Public Class frmPhoneDataAuth : Inherits SoldeLia.frmAirBase

    Dim m_uctUnreadCountType As ModuleType
    Public Event OnRetry As EventHandler
    Dim blnCanRetry As Boolean = False
    Property CanRetry As Boolean = True

    Public Sub New(application As quameVik.Components.IApplication, moduleType As ModuleType, Optional blnIsRemotePermission As Boolean = False)
        InitializeComponent()
        Me.mApplication = application
    End Sub


    Protected Overrides Sub InitControls()
    End Sub

    Protected Overrides Sub SetInterface()
        ' CanRetry defaults to True and is copied into the field only here, so setting CanRetry
        ' after SetInterface has run does not change blnCanRetry.
        blnCanRetry = CanRetry
        SetLangResources()
    End Sub

    Private Sub SetLangResources()
        lblHowAuth.Text = ResourceClass.Instance.ClickFileAllowPhone
        lblHowAuthContent.Text = ResourceClass.Instance.HowEnableFileAccess
        btnRetry.Text = ResourceClass.Instance.Retry
    End Sub


    Private Sub BrowseLog(ByVal a As Object, ByVal c As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHowAuthContent.LinkClicked, lnkButtom.LinkClicked
        ' Process.Start passes the link text to the shell, which opens it with its default
        ' handler.
        System.Diagnostics.Process.Start(ResourceClass.Instance.HowStorageLink)
    End Sub

    Private Sub btnCloseAuthError_click(ByVal a As System.Object, ByVal c As System.EventArgs) Handles btnRetry.Click
    End Sub
End Class
