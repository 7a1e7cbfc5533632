' A single shared guide window tells the user how to cast a phone's screen to this computer.
' ShowGuide reuses one static instance and rebuilds it once closing has disposed it, and
' SetInterface fills the two labels through GetMultiLanguage with English default texts.
Imports System.Windows.Forms
Imports quameVik.CoreFoundation

Public Class frmCastGuide
    Inherits SoldeLia.frmPngBase

    ''' <summary>
    ''' Created when the class is first used; ShowGuide replaces it after Close has disposed the
    ''' shown form.
    ''' </summary>
    Private Shared _instance As New frmCastGuide

    ''' <summary>
    ''' Shows the shared guide, or brings it forward when it is open; a closed one is built again.
    ''' </summary>
    Public Shared Sub ShowGuide()
        If _instance.IsDisposed Then _instance = New frmCastGuide()
        ' A visible instance is only activated, so repeated calls never open a second window.
        If _instance.Visible Then
            _instance.Activate()
        Else
            _instance.Show()
        End If
    End Sub

#Region "------- Constructors -------"


    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "------- Methods -------"
#Region "- initialize"



    Protected Overrides Sub InitControls()

    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.lblBottomTitle.Text = GetMultiLanguage("cast_guide_title", "Cast a phone's screen to this computer")
        Me.lblButtomSub.Text = GetMultiLanguage("cast_guide_sub", "On the phone, open casting and enter the code that the cast window shows.")
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
#End Region


#End Region
End Class
