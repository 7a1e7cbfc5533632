namespace quameVik.CoreFoundation
{
    /// <summary>Why a download task failed, as the transfer list words it; None when it did not.</summary>
    public enum MultiThreadDownloadError
    {
        None = 0,
        DeviceRefuseConnect,
        AccessDeviceFail,
        SaveToTempPathFail,
        RenameFileFail,
    }
}
