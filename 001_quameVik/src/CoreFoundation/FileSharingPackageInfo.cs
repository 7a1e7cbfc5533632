namespace quameVik.CoreFoundation
{
    /// <summary>An installed app package as listed by the device (its files can be shared with the PC).</summary>
    public class FileSharingPackageInfo : PackageInfo
    {
    }
}
