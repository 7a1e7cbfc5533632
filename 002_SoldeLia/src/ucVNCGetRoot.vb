''' <summary>
''' Stores a main image, main text, sub text and a top-hint flag (default True) as plain properties;
''' neither OnLoad nor StartMoveCloud adds behaviour.
''' </summary>
Public Class ucVNCGetRoot
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub

    Public Property MainImage() As Image
    Public Property MainText() As String
    Public Property TopHintVisible() As Boolean = True
    Public Property SubText() As String

    Public Sub StartMoveCloud(ByVal blnIsInline As Boolean)
    End Sub
End Class
