namespace AndroidIntf
{
    /// <summary>The device interface named by a USB arrival message (DeviceMonitorForm).</summary>
    public interface IDeviceFace
    {
    }
}
