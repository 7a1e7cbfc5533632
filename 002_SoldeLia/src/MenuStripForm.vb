''' <summary>
''' A ToolStrip subclass that adds nothing beyond the base constructor.
''' </summary>
Public Class MenuStripForm
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub

End Class
