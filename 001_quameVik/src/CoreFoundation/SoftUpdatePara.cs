namespace quameVik.CoreFoundation
{
    /// <summary>One update found for an installed app (UpdatePackageInfo.SoftUpdatePara).</summary>
    public class SoftUpdatePara
    {
    }
}
