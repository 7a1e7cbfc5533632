''' <summary>
''' The way a nearby device is reached.
''' </summary>
Public Enum AirConnectMode
    Wifi
End Enum
