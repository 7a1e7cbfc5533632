''' <summary>
''' The kind of source a cast window shows; its lower-case name is the window's key.
''' </summary>
Public Enum AndroidType
    AirMirror
    IOS
    USB
    USBAOA
    NotificationCast
End Enum
