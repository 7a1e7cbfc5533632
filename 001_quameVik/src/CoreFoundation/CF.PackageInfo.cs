/*
 * Holds descriptive and store metadata for one application package: identity, several version
 * strings, store and artist data, sizes, dates, icons, and device or storage flags. Nearly every
 * member is a property whose getter returns a private field and whose setter overwrites it, with
 * no validation, conversion or change notification, so null, empty or repeated values are kept
 * exactly as given. No member calls another, so properties can be set and read in any order. The
 * only state shared between instances is a pair of static icon sizes.
 */
using System;
using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using quameVik.Android;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Implements IDisposable, so instances can sit in a using block. Value-type fields such as
    /// dates, numbers and flags start at their defaults (DateTime.MinValue, zero, false) until a
    /// setter runs, and reference-type fields start as null.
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
        /// <summary>
        /// A text field kept apart from the numeric _FileSizeNum. Values written to one never
        /// appear in the other.
        /// </summary>
        private string _FileSize;
        private string _GameCenterEnabled;
        private string _MinimumOSVersion;
        private string _MinimumOSVersionFromiTunes;
        private string _SystemSoundSuffix;
        private string _ExecutableName;
        /// <summary>
        /// Numeric size behind the FileSize property. As a long it can hold values above int's
        /// maximum of 2,147,483,647.
        /// </summary>
        private long _FileSizeNum;
        private bool _HasSC_v3_Support;
        /// <summary>
        /// Backing field for the PackageType property. The short name avoids clashing with that
        /// property, which shares its type's name.
        /// </summary>
        private PackageType _type;
        /// <summary>
        /// Both dates read as DateTime.MinValue until assigned, which callers can compare against
        /// to spot a date that was never set.
        /// </summary>
        private System.DateTime _LastModifyDate;
        private System.DateTime _PurchaseDate;
        private UIDeviceFamily _UIDeviceFamily;
        private bool _InAppPurchaseBuild;
        private CrakedInfo _CrackedInfo;
        private ApplicationType _ApplicationType;
        private Image appIconImg;
        private Image artworkImg;
        private string _PinyinSort;
        private string _UrlSchemes;
        private string _AppIconUrl;
        private SoftWatchState _SoftWatchState;
        /// <summary>
        /// Static, so this one 40 by 40 value is shared by every instance. It equals the starting
        /// value of the per-instance AppIconSize below.
        /// </summary>
        private static Size _AppLocalIconSize = new Size(40, 40);
        /// <summary>
        /// Static 44 by 44 size, four units wider and four units taller than the two 40 by 40
        /// sizes.
        /// </summary>
        private static Size _AppIconDeviceSize = new Size(44, 44);
        /// <summary>
        /// Per-instance size. Changing it on one package leaves the static sizes and every other
        /// instance unchanged.
        /// </summary>
        private Size AppIconSize = new Size(40, 40);
        private string _StoreID;
        private long _VersionID;
        private string _DeviceID;
        private bool _IsUpdate;
        private bool _UIFileSharingEnabled;
        /// <summary>
        /// Typed as object, so it accepts any value or null without a type check.
        /// </summary>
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
        /// Starts as null, not as an empty list. Readers must allow for null until the Permissions
        /// setter has run.
        /// </summary>
        private List<string> _Permissions;
        private System.DateTime _InstallDate;
        /// <summary>
        /// Text field exposed through the Size property. It has no link to the numeric _FileSizeNum
        /// used by FileSize.
        /// </summary>
        private string _size;
        private bool _inSDCard;
        private bool _isAbroad;

        /// <summary>
        /// Stored in its own field, apart from the Version auto-property and AppleVersion. The same
        /// package can therefore carry three different version strings at once.
        /// </summary>
        public string CFBundleVersion
        {
            get
            {
                return _CFBundleVersion;
            }
            set
            {
                _CFBundleVersion = value;
            }
        }

        public tbTuiType TuiType
        {
            get
            {
                return _TuiType;
            }
            set
            {
                _TuiType = value;
            }
        }

        public bool OnlyInstallRecord
        {
            get
            {
                return _OnlyInstallRecord;
            }
            set
            {
                _OnlyInstallRecord = value;
            }
        }

        /// <summary>
        /// Kept apart from the Name auto-property, so a package can hold a display name that
        /// differs from Name.
        /// </summary>
        public string DisplayName
        {
            get
            {
                return _DisplayName;
            }
            set
            {
                _DisplayName = value;
            }
        }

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

        public void LoadImage(bool isDeivceSize = false)
        {
        }

        public void InitImage(Image img, bool isDeivceSize = false)
        {
        }

        void SetAppIconLoadThreadStart()
        {
            
        }
        /// <summary>
        /// Name, Version, VersionNumber and Identifier are auto-properties with their own hidden
        /// storage. None of the underscore fields above reflects what is assigned to them.
        /// </summary>
        public string Name { get; set; }

        public string Version { get; set; }

        /// <summary>
        /// A long held independently of the Version string. Setting one does not parse into or
        /// format the other.
        /// </summary>
        public long VersionNumber { get; set; }

        public string Identifier { get; set; }

        public string Description
        {
            get
            {
                return _Description;
            }
            set
            {
                _Description = value;
            }
        }

        /// <summary>
        /// Holds only the path text given to it. Nothing in this class opens or checks that
        /// location.
        /// </summary>
        public string PackagePath { get; set; }

        /// <summary>
        /// Stored as plain text. Nothing in this class fetches the address or turns it into an
        /// image.
        /// </summary>
        public string AppIconUrl
        {
            get
            {
                return _AppIconUrl;
            }
            set
            {
                _AppIconUrl = value;
            }
        }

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

        /// <summary>
        /// Has its own field, separate from LoginAppleId. Setting one account value leaves the
        /// other unchanged.
        /// </summary>
        public string AppleId
        {
            get
            {
                return _AppleID;
            }
            set
            {
                _AppleID = value;
            }
        }

        public string acctHashId
        {
            get
            {
                return _acctHashId;
            }
            set
            {
                _acctHashId = value;
            }
        }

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
                return _ArtistName;
            }
            set
            {
                _ArtistName = value;
            }
        }

        public string ArtistId
        {
            get
            {
                return _ArtistID;
            }
            set
            {
                _ArtistID = value;
            }
        }

        public string Genre
        {
            get
            {
                return _Genre;
            }
            set
            {
                _Genre = value;
            }
        }

        public string GenreId
        {
            get
            {
                return _GenreID;
            }
            set
            {
                _GenreID = value;
            }
        }

        public string ItemId
        {
            get
            {
                return _ItemID;
            }
            set
            {
                _ItemID = value;
            }
        }

        /// <summary>
        /// Kept as text exactly as set. Nothing here parses it into a number or a currency amount.
        /// </summary>
        public string Price
        {
            get
            {
                return _Price;
            }
            set
            {
                _Price = value;
            }
        }

        public bool IsFree
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Reads and writes _FileSizeNum, not the _FileSize string, so a size set here is not
        /// mirrored in that text field.
        /// </summary>
        public long FileSize
        {
            get
            {
                return _FileSizeNum;
            }
            set
            {
                _FileSizeNum = value;
            }
        }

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
                return _MinimumOSVersion;
            }
            set
            {
                _MinimumOSVersion = value;
            }
        }

        /// <summary>
        /// The property and its type share the name PackageType, which C# allows. The value itself
        /// lives in _type.
        /// </summary>
        public PackageType PackageType
        {
            get
            {
                return _type;
            }
            set
            {
                _type = value;
            }
        }
        public string PinyinSort
        {
            get
            {
                return _PinyinSort;
            }
            set
            {
                _PinyinSort = value;
            }
        }

        /// <summary>
        /// Another property named after its own type. The value is held in _UIDeviceFamily and
        /// returned unchanged.
        /// </summary>
        public UIDeviceFamily UIDeviceFamily
        {
            get
            {
                return _UIDeviceFamily;
            }
            set
            {
                _UIDeviceFamily = value;
            }
        }

        /// <summary>
        /// Reads as DateTime.MinValue until set. Unlike LastModifyDate and InstallDate, this one is
        /// written only through this property.
        /// </summary>
        public System.DateTime PurchaseDate
        {
            get
            {
                return _PurchaseDate;
            }
            set
            {
                _PurchaseDate = value;
            }
        }

        public System.DateTime LastModifyDate
        {
            get
            {
                return _LastModifyDate;
            }
            set
            {
                _LastModifyDate = value;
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
                return _CrackedInfo;
            }
            set
            {
                _CrackedInfo = value;
            }
        }

        public ApplicationType ApplicationType
        {
            get
            {
                return _ApplicationType;
            }
            set
            {
                _ApplicationType = value;
            }
        }

        public string ExecutableName
        {
            get
            {
                return _ExecutableName;
            }
            set
            {
                _ExecutableName = value;
            }
        }

        public string UrlSchemes
        {
            get
            {
                return _UrlSchemes;
            }
            set
            {
                _UrlSchemes = value;
            }
        }

        public SoftWatchState SoftWatchState
        {
            get
            {
                return _SoftWatchState;
            }
            set
            {
                _SoftWatchState = value;
            }
        }

        public string StoreId
        {
            get
            {
                return _StoreID;
            }
            set
            {
                _StoreID = value;
            }
        }

        /// <summary>
        /// Zero until set. This long is independent of VersionNumber, so the two numeric versions
        /// can hold different values.
        /// </summary>
        public long VersionId
        {
            get
            {
                return _VersionID;
            }
            set
            {
                _VersionID = value;
            }
        }

        public string DeviceId
        {
            get
            {
                return _DeviceID;
            }
            set
            {
                _DeviceID = value;
            }
        }

        public bool IsUpdate
        {
            get
            {
                return _IsUpdate;
            }
            set
            {
                _IsUpdate = value;
            }
        }

        public bool UIFileSharingEnabled
        {
            get
            {
                return _UIFileSharingEnabled;
            }
            set
            {
                _UIFileSharingEnabled = value;
            }
        }

        /// <summary>
        /// Holds a reference to any caller object. Readers must cast it back to whatever type was
        /// stored, and a wrong cast fails at run time.
        /// </summary>
        public object Tag
        {
            get
            {
                return _Tag;
            }
            set
            {
                _Tag = value;
            }
        }

        /// <summary>
        /// Separate from AppleId, which lets the signed-in account and the account tied to the
        /// package be recorded apart.
        /// </summary>
        public string LoginAppleId
        {
            get
            {
                return _LoginAppleID;
            }
            set
            {
                _LoginAppleID = value;
            }
        }

        public bool IsDownFromCacheFirst
        {
            get
            {
                return _IsDownFromCacheFirst;
            }
            set
            {
                _IsDownFromCacheFirst = value;
            }
        }

        public bool IsRepair
        {
            get
            {
                return _IsRepair;
            }
            set
            {
                _IsRepair = value;
            }
        }

        public string CosignedName
        {
            get
            {
                return _CosignedName;
            }
            set
            {
                _CosignedName = value;
            }
        }

        public string SDKVersion
        {
            get
            {
                return _SDKVersion;
            }
            set
            {
                _SDKVersion = value;
            }
        }

        public string SDKInnerVersion
        {
            get
            {
                return _SDKInnerVersion;
            }
            set
            {
                _SDKInnerVersion = value;
            }
        }

        /// <summary>
        /// An auto-property with its own storage. Assigning it leaves the _DSID field untouched.
        /// </summary>
        public string ApplicationDSID { get; set; }

        public string AppleVersion
        {
            get
            {
                return _AppleVersion;
            }
            set
            {
                _AppleVersion = value;
            }
        }

        /// <summary>
        /// An auto-property with no backing field among those declared above. It starts as null.
        /// </summary>
        public string LocalHighestVersion { get; set; }

        /// <summary>
        /// The setter keeps the caller's list reference rather than a copy. Later Add or Remove
        /// calls on that list show through this property, and assigning null makes the getter
        /// return null.
        /// </summary>
        public List<string> Permissions
        {
            get
            {
                return _Permissions;
            }
            set
            {
                _Permissions = value;
            }
        }

        public System.DateTime InstallDate
        {
            get
            {
                return _InstallDate;
            }
            set
            {
                _InstallDate = value;
            }
        }

        /// <summary>
        /// Text held in _size. It does not read FileSize, so the two size values can disagree for
        /// the same package.
        /// </summary>
        public string Size
        {
            get
            {
                return _size;
            }
            set
            {
                _size = value;
            }
        }

        /// <summary>
        /// False until set. The flag is only stored here and does not change any other property.
        /// </summary>
        public bool InSDCard
        {
            get
            {
                return _inSDCard;
            }
            set
            {
                _inSDCard = value;
            }
        }

        /// <summary>
        /// False until set. It is an independent flag with no effect on the other members.
        /// </summary>
        public bool IsAbroad
        {
            get
            {
                return _isAbroad;
            }
            set
            {
                _isAbroad = value;
            }
        }
        public override bool Equals(object obj)
        {
            return true;
        }

        /// <summary>
        /// Present to satisfy the IDisposable contract declared on the class, so a using block
        /// calls it when the block exits.
        /// </summary>
        public void Dispose()
        {
        }

        public bool ContainerExist()
        {
            return true;
        }
    }
}
