namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Which of the programs built from these files is running; Folder.AppType holds the current one.
    /// A device's CurrentRunType uses DFU for its firmware-update mode.
    /// </summary>
    public enum RunType
    {
        AirDroid,
        AirDroidBusiness,
        AirDroidCast,
        AAHelper,
        CastSender,
        CastReceiver,
        DFU,
    }
}
