''' <summary>
''' What the look of the windows depends on: IsProVersion is whether this program was built as
''' the Pro edition (INI key ProVersion, off unless set).
''' </summary>
Public NotInheritable Class tbUICommon

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property IsProVersion As Boolean
        Get
            Return String.Equals(Config.GetValue("ProVersion", "False"), "True", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

End Class
