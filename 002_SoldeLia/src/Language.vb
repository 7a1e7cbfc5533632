Imports quameVik.CoreFoundation

''' <summary>
''' The program's current language, and the font that its texts are shown in.
''' </summary>
Public NotInheritable Class Language

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property CurrentLanguage As LanguageInterface
        Get
            Return LanguageInterface.Instance()
        End Get
    End Property

    Public NotInheritable Class Help

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Gives the control, and the items of a menu, the UI face at their own size and style.
        ''' </summary>
        Public Shared Sub SetFontForControl(ctl As Control)
            If ctl Is Nothing Then Return
            ctl.Font = New Font("Segoe UI", ctl.Font.Size, ctl.Font.Style)
            Dim strip As ToolStrip = TryCast(ctl, ToolStrip)
            If strip IsNot Nothing Then
                For Each item As ToolStripItem In strip.Items
                    item.Font = New Font("Segoe UI", item.Font.Size, item.Font.Style)
                Next
            End If
        End Sub

    End Class

End Class
