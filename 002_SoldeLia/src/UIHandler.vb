''' <summary>
''' The windows the application's UI object hands out by name.
''' </summary>
Public Enum UIHandler
    Form_Settings
End Enum
