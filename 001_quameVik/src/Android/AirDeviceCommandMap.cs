namespace quameVik.Android
{
    /// <summary>Command codes of the phone's service.</summary>
    public enum AirDeviceCommandMap
    {
        SYS_CMD_SETSSL
    }
}
