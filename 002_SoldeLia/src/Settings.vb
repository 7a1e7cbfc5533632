Public Enum EnumGUIMode
    Standard
    AllInOneButton
    DragDropButton
End Enum

''' <summary>
''' Settings of the program's look: the display language, the layout of the device-select
''' buttons and the program's name. Language and GUIMode are read from the INI file (Config).
''' </summary>
Public NotInheritable Class Settings

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Language As String
        Get
            Return Config.GetValue("Language", "")
        End Get
    End Property

    Public Shared ReadOnly Property GUIMode As EnumGUIMode
        Get
            Dim mode As EnumGUIMode
            If [Enum].TryParse(Config.GetValue("GUIMode", ""), mode) Then Return mode
            Return EnumGUIMode.Standard
        End Get
    End Property

    Public Shared ReadOnly Property AppName As String
        Get
            Return Application.ProductName
        End Get
    End Property

End Class
