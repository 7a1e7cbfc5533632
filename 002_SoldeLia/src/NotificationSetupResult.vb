''' <summary>
''' How the notifications of an app that is on no-disturb are shown after the user's answer.
''' </summary>
Public Enum NotificationSetupResult
    None
    All
End Enum
