Imports System.Windows.Forms
Imports quameVik.CoreFoundation

Public Class frmCastGuide
    Inherits SoldeLia.frmPngBase

    ''' <summary>
    ''' A single shared instance, built the first time the class is used.
    ''' </summary>
    Private Shared _instance As New frmCastGuide

    Public Shared Sub ShowGuide()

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

    End Sub
#End Region


#End Region
End Class
