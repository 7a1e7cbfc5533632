using System;
using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using quameVik.Android;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Shared record for one app package, passed between list and install features. It holds Image
    /// fields, which own GDI+ resources, so the type is IDisposable.
    /// </summary>
    public class PackageInfo : IDisposable
    {
        // Instance Fields
        private string _CFBundleVersion;
        private string _AppleID;
        private string _acctHashId;
        private long _AppIDNum;
        private string _ArtistName;
        private string _ArtistID;
        private string _Genre;
        private string _GenreID;
        private string _ItemID;
        private string _Price;
        private string _CatalogRowId;
        private string _Description;
        private string _FileSize;
        private string _GameCenterEnabled;
        private string _MinimumOSVersion;
        private string _MinimumOSVersionFromiTunes;
        private string _SystemSoundSuffix;
        private string _ExecutableName;
        /// <summary>
        /// Numeric size kept beside the string _FileSize, so sorting and arithmetic need not parse
        /// text.
        /// </summary>
        private long _FileSizeNum;
        private bool _HasSC_v3_Support;
        private PackageType _type;
        /// <summary>
        /// DateTime fields that are never assigned hold DateTime.MinValue, so code that reads them
        /// should treat that value as unset.
        /// </summary>
        private System.DateTime _LastModifyDate;
        private System.DateTime _PurchaseDate;
        private UIDeviceFamily _UIDeviceFamily;
        private bool _InAppPurchaseBuild;
        private CrakedInfo _CrackedInfo;
        private ApplicationType _ApplicationType;
        /// <summary>
        /// The icon and artwork images are held as instance fields, so Dispose is the place to
        /// release them.
        /// </summary>
        private Image appIconImg;
        private Image artworkImg;
        private string _PinyinSort;
        private string _UrlSchemes;
        private string _AppIconUrl;
        private SoftWatchState _SoftWatchState;
        /// <summary>
        /// The shared default for icons drawn from local data is 40 x 40 pixels. Being static, a
        /// change here applies to every instance.
        /// </summary>
        private static Size _AppLocalIconSize = new Size(40, 40);
        /// <summary>
        /// The shared size for icons shown at device scale is 44 x 44 pixels, a little larger than
        /// the local size.
        /// </summary>
        private static Size _AppIconDeviceSize = new Size(44, 44);
        /// <summary>
        /// Each instance starts at 40 x 40, the same as the static local size. The two are separate
        /// values, so changing the static field does not resize instances that already exist.
        /// </summary>
        private Size AppIconSize = new Size(40, 40);
        private string _StoreID;
        private long _VersionID;
        private string _DeviceID;
        private bool _IsUpdate;
        private bool _UIFileSharingEnabled;
        private object _Tag;
        private string _LoginAppleID;
        private bool _IsDownFromCacheFirst;
        private bool _IsRepair;
        private string _CosignedName;
        private string _SDKVersion;
        private string _SDKInnerVersion;
        private tbTuiType _TuiType;
        private bool _OnlyInstallRecord;
        private string _DisplayName;
        private string _DSID;
        private string _AppleVersion;
        private string _UnionKey;
        /// <summary>
        /// This list stays null until it is assigned, so callers must not assume an empty list.
        /// </summary>
        private List<string> _Permissions;
        private System.DateTime _InstallDate;
        private string _size;
        private bool _inSDCard;
        private bool _isAbroad;

        public string CFBundleVersion
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public tbTuiType TuiType
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public bool OnlyInstallRecord
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public string DisplayName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>
        /// Static property, so any value given here is meant for all packages, not just one.
        /// </summary>
        public static Size AppLocalIconSize
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public static Size AppIconDeviceSize
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        /// <summary>
        /// The optional flag, left false by default, picks between the two icon sizes declared
        /// above.
        /// </summary>
        public void LoadImage(bool isDeivceSize = false)
        {
        }

        /// <summary>
        /// Takes an image the caller already has, with the same optional size flag as LoadImage.
        /// </summary>
        public void InitImage(Image img, bool isDeivceSize = false)
        {
        }

        void SetAppIconLoadThreadStart()
        {
            
        }
        public string Name
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string Version
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public long VersionNumber
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public string Identifier
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string Description
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string PackagePath
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string AppIconUrl
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>
        /// Read-only property; an icon is supplied through InitImage, LoadImage or AppIconOriginal
        /// instead.
        /// </summary>
        public Image AppIcon
        {
            get
            {
                return default;
            }
        }

        public Image AppIconOriginal
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public string AppleId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string acctHashId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>
        /// Read-only property; there is no setter on this type for the artwork image.
        /// </summary>
        public Image iTunesArtwork
        {
            get
            {
                return default;
            }
        }

        public string ArtistName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string ArtistId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string Genre
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string GenreId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string ItemId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string Price
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public bool IsFree
        {
            get
            {
                return true;
            }
        }

        public long FileSize
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        /// <summary>
        /// Text for display, kept apart from the numeric FileSize.
        /// </summary>
        public string FileSizeDisplay
        {
            get
            {
                return null;
            }
        }

        public string MinimumOSVersion
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public PackageType PackageType
        {
            get
            {
                return default;
            }
            set
            {
            }
        }
        public string PinyinSort
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public UIDeviceFamily UIDeviceFamily
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public System.DateTime PurchaseDate
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public System.DateTime LastModifyDate
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public System.DateTime DateDisplay
        {
            get
            {
                return default;
            }
        }

        public CrakedInfo CrackedInfo
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public ApplicationType ApplicationType
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public string ExecutableName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string UrlSchemes
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public SoftWatchState SoftWatchState
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public string StoreId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public long VersionId
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public string DeviceId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public bool IsUpdate
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public bool UIFileSharingEnabled
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public object Tag
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string LoginAppleId
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public bool IsDownFromCacheFirst
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public bool IsRepair
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public string CosignedName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string SDKVersion
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string SDKInnerVersion
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string ApplicationDSID
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string AppleVersion
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public string LocalHighestVersion
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public List<string> Permissions
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        public System.DateTime InstallDate
        {
            get
            {
                return default;
            }
            set
            {
            }
        }

        /// <summary>
        /// Text form of the size, stored on its own field, separate from FileSize and
        /// FileSizeDisplay.
        /// </summary>
        public string Size
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public bool InSDCard
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public bool IsAbroad
        {
            get
            {
                return true;
            }
            set
            {
            }
        }
        /// <summary>
        /// Overrides Equals without overriding GetHashCode, so instances used as keys in hash-based
        /// collections do not follow this method.
        /// </summary>
        public override bool Equals(object obj)
        {
            return true;
        }

        public void Dispose()
        {
        }

        public bool ContainerExist()
        {
            return true;
        }
    }
}
