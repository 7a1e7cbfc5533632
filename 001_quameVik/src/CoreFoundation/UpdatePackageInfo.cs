/*
 * Holds the data for one update package on top of PackageInfo: identity, file and download
 * details, region, ad, OS and device settings, update log, previous version details and
 * soft-update parameters.
 */
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public class UpdatePackageInfo : PackageInfo
    {
        private string mID;
        private string mFileName;
        private string mType;
        private string mPopularize;
        private string mMd5;
        private string mIconUrl;
        private string mDownloadUrl;
        private RegionState mRegion;
        private AdReturnType mAdReturnType;
        private bool mIsRealTime;
        private bool mCheck2Install;
        private SupportOSVersion mSupportOSVersion;
        private DeviceType mDeviceType;
        private string mUpdateLog;
        private string mOldVersion;
        private long mOldVersionId;
        private string mOldPackagePath;
        private SoftUpdatePara mSoftUpdatePara;
        private Dictionary<string, SoftUpdatePara> mDicSoftUpdatePara;
        private SoftUpdateSource mSoftUpdateSource;

        public UpdatePackageInfo()
        {
        }

        /// <summary>
        /// Every property here is a plain auto-property with no checks; string and dictionary
        /// properties start as null and the bool ones as false until set.
        /// </summary>
        public string wID { get; set; }

        public string wFileName { get; set; }

        public string wType { get; set; }

        public string wPopularize { get; set; }

        public string wMd5 { get; set; }

        public string wIconUrl { get; set; }

        public string wDownloadUrl { get; set; }

        /// <summary>
        /// The enum-typed properties start at their zero value, which need not be a named member.
        /// </summary>
        public RegionState wRegion { get; set; }

        public AdReturnType wAdReturnType { get; set; }

        public bool wIsRealTime { get; set; }

        public bool wCheck2Install { get; set; }

        public SupportOSVersion wSupportOSVersion { get; set; }

        public DeviceType wDeviceType { get; set; }

        public string UpdateLog { get; set; }

        public string OldVersion { get; set; }

        public long OldVersionId { get; set; }

        public string OldPackagePath { get; set; }

        public SoftUpdatePara SoftUpdatePara { get; set; }

        /// <summary>
        /// Starts as null, so it must be assigned before keys are added or looked up.
        /// </summary>
        public Dictionary<string, SoftUpdatePara> DicSoftUpdatePara { get; set; }

        public SoftUpdateSource SoftUpdateSource { get; set; }

        public bool AddSoftUpdatePara(SoftUpdatePara SoftUpdatePara)
        {
            return true;
        }
    }
}
