using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>Progress of a file copy to or from the phone.</summary>
    public delegate void DataTransferEventHandler(object sender, DataTransferEventArgs e);

    /// <summary>Raised by AirCloudManager when a device's cloud job reports back.</summary>
    public delegate void AirCloudEventHandler(AirDevice dev, AirCloudType type, AirCloud cloud);

    /// <summary>A queued statistics job of AirDataCollector; returns whether it was sent.</summary>
    public delegate bool AirDataCollectorTaskHandler(object objPara);
}
