' A form type that adds nothing of its own and takes all its behaviour from tbBaseGuiForm.
Imports System.Web
Public Class procForm
    Inherits quameVik.Components.tbBaseGuiForm
End Class
