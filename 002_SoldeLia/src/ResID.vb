''' <summary>
''' Resource images the windows look up by the name of the window part they decorate.
''' </summary>
Friend NotInheritable Class ResID

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property frmSelectApp_Main As Image
        Get
            Return TryCast(My.Resources.ResourceManager.GetObject("frmSelectApp_Main"), Image)
        End Get
    End Property

End Class
