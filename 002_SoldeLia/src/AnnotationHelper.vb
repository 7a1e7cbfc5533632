''' <summary>
''' The drawing notes of the shared screen, held by the screen-sharing form (no member of it is
''' used yet).
''' </summary>
Public Class AnnotationHelper
End Class
