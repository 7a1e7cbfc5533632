namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Which of the programs built from these files is running; Folder.AppType holds the current one.
    /// </summary>
    public enum RunType
    {
        AirDroid,
        AirDroidBusiness,
        AirDroidCast,
        AAHelper,
        CastSender,
        CastReceiver,
    }
}
