''' <summary>
''' How a window flashes for attention (the flags of FlashWindowEx).
''' </summary>
Public Enum FlashType As UInteger
    [Stop] = 0
    Caption = 1
    Tray = 2
    All = 3
    Timer = 4
    TimerNoForeground = 12
End Enum
