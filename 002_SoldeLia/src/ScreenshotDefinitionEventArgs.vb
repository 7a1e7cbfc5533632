' Event data that carries one ScreenshotDefinition, set by the constructor and exposed in the
' public Quality field.
Imports quameVik.Android

Public Class ScreenshotDefinitionEventArgs : Inherits EventArgs

    Public Quality As quameVik.Android.ScreenshotDefinition
    Public Sub New(ByVal definition As quameVik.Android.ScreenshotDefinition)
        Me.Quality = definition
    End Sub
End Class
