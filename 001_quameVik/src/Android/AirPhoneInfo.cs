namespace quameVik.Android
{
    /// <summary>The phone app at the other end of a link: its version and its market (domestic or not).</summary>
    public class AirPhoneInfo
    {
        public int VersionCode;
        public bool IsDomestic;
        /// <summary>A domestic build, or a beta build that added the domestic features.</summary>
        public bool HasDomesticOrAddedBeta;
    }
}
