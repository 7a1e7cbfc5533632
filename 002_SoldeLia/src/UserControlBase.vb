' Base user control that holds a language interface and device for subclasses.
Imports quameVik.Android
Imports Microsoft.VisualBasic.CompilerServices
Imports quameVik.CoreFoundation

Public Class UserControlBase
    Inherits UserControl
    Protected mLanguage As LanguageInterface
    Public Property mDevice As AirDevice
End Class
