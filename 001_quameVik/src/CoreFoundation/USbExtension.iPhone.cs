/*
 * Holds contact data, event arguments, comparers and a cookie helper. The data classes
 * (organization, name, picture and plain contact value) are property bags with no checks.
 * ContactItemComparer looks at the runtime types of its two items and passes them to
 * AddressItemComparer or IMItemComparer, and both rank by codes from IMUtils.RetrieveCodeFor.
 * CookieApi wraps the WinINet InternetGetCookie and InternetSetCookie calls; its overloads without
 * a URL read the shared static root URL, and clearing a cookie is done by setting it with an
 * expiry in the past.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using Microsoft.VisualBasic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Organization details stored as plain strings; each setter stores what it is given, nulls
    /// included, and the class also inherits the single Value string from ContactItem.
    /// </summary>
    public class OrganizationItem : ContactItem
    {
        private string _title;
        private string _department;
        private string _jobDescription;
        private string _symbol;
        private string _phoneticName;
        private string _officeLocation;
        private string _phoneticNameStyle;

        #region Properties
        public string Title
        {
            get { return _title; }
            set { _title = value; }
        }

        public string Department
        {
            get { return _department; }
            set { _department = value; }
        }

        public string JobDescription
        {
            get { return _jobDescription; }
            set { _jobDescription = value; }
        }

        public string Symbol
        {
            get { return _symbol; }
            set { _symbol = value; }
        }

        public string PhoneticName
        {
            get { return _phoneticName; }
            set { _phoneticName = value; }
        }

        public string OfficeLocation
        {
            get { return _officeLocation; }
            set { _officeLocation = value; }
        }

        public string PhoneticNameStyle
        {
            get { return _phoneticNameStyle; }
            set { _phoneticNameStyle = value; }
        }
        #endregion
    }

    /// <summary>
    /// Name parts are stored independently, so DisplayName is not built from or kept in step with
    /// the given, middle and family names.
    /// </summary>
    public class NameItem : LabelItem
    {
        private string _displayName;
        private string _givenName;
        private string _familyName;
        private string _prefix;
        private string _middleName;
        private string _suffix;
        private string _phoneticGivenName;
        private string _phoneticMiddleName;
        private string _phoneticFamilyName;

        #region Properties
        public string DisplayName
        {
            get { return _displayName; }
            set { _displayName = value; }
        }

        public string GivenName
        {
            get { return _givenName; }
            set { _givenName = value; }
        }

        public string FamilyName
        {
            get { return _familyName; }
            set { _familyName = value; }
        }

        public string Prefix
        {
            get { return _prefix; }
            set { _prefix = value; }
        }

        public string MiddleName
        {
            get { return _middleName; }
            set { _middleName = value; }
        }

        public string Suffix
        {
            get { return _suffix; }
            set { _suffix = value; }
        }

        public string PhoneticGivenName
        {
            get { return _phoneticGivenName; }
            set { _phoneticGivenName = value; }
        }

        public string PhoneticMiddleName
        {
            get { return _phoneticMiddleName; }
            set { _phoneticMiddleName = value; }
        }

        public string PhoneticFamilyName
        {
            get { return _phoneticFamilyName; }
            set { _phoneticFamilyName = value; }
        }
        #endregion
    }

    public class PictureItem : SubItem
    {
        /// <summary>
        /// Holds the Image reference as assigned; the setter keeps the same object rather than a
        /// copy.
        /// </summary>
        private Image _photo;

        #region Methods
        public void Dispose()
        {}
        #endregion

        #region Properties
        public Image Photo
        {
            get { return _photo; }
            set { _photo = value; }
        }
        #endregion
    }

    /// <summary>
    /// Base for OrganizationItem; Value is the one free-form string every derived item carries.
    /// </summary>
    public class ContactItem : LabelItem
    {
        private string _value;

        #region Properties
        public string Value
        {
            get { return _value; }
            set { _value = value; }
        }
        #endregion
    }

    /// <summary>
    /// Reports an ID change as a pair; the parameterless constructor leaves both IDs null.
    /// </summary>
    public class ContactEventArgs : EventArgs
    {
        private string _newID;
        private string _oldID;

        #region Properties
        public string NewID
        {
            get { return _newID; }
            set { _newID = value; }
        }

        public string OldID
        {
            get { return _oldID; }
            set { _oldID = value; }
        }
        #endregion

        #region Constructors
        public ContactEventArgs() : base()
        {}

        /// <summary>
        /// Arguments come new first, then old, the reverse of the declaration order of the fields,
        /// so callers passing them the other way round report the pair inverted.
        /// </summary>
        public ContactEventArgs(string newID, string oldID) : base()
        {
            {
                this.NewID = newID;
                this.OldID = oldID;
            }
        }
        #endregion
    }

    /// <summary>
    /// Both data slots are typed as object, so handlers must cast them. SelectType and UnPrompt
    /// have public setters, so a handler can write its choice onto the same instance; UnPrompt
    /// starts false.
    /// </summary>
    public class SyncConflictEventArgs : EventArgs
    {
        private object _srcData;
        private object _desData;
        private SelectType _selectType;
        private bool _unPrompt;

        #region Properties
        public object SrcData
        {
            get { return _srcData; }
            set { _srcData = value; }
        }

        public object DesData
        {
            get { return _desData; }
            set { _desData = value; }
        }

        public SelectType SelectType
        {
            get { return _selectType; }
            set { _selectType = value; }
        }

        public Boolean UnPrompt
        {
            get { return _unPrompt; }
            set { _unPrompt = value; }
        }
        #endregion
    }

    public class ContactComparer : IComparer<Contact>
    {
        private SortMode _sortMode;

        #region Properties
        public SortMode SortMode
        {
            get { return _sortMode; }
            set { _sortMode = value; }
        }
        #endregion

        #region Constructors
        /// <summary>
        /// The mode is stored in SortMode, which stays writable after construction.
        /// </summary>
        public ContactComparer(SortMode mode) : base()
        {
            this.SortMode = mode;
        }
        #endregion

        #region Methods
        public int Compare(Contact objX, Contact objY)
        {
            return 0;
        }
        #endregion
    }

    public class AddressItemComparer : IComparer<AddressItem>
    {
        #region Constructors
        public AddressItemComparer() : base()
        {}
        #endregion

        #region Methods
        /// <summary>
        /// Only pairs where both items are IMItem instances are ranked. Any other pair, including a
        /// null argument (since as yields null), returns 0 and counts as a tie.
        /// </summary>
        public int Compare(AddressItem x, AddressItem y)
        {
            int result = default(int);
            var redObj = x as IMItem;
            var greenObj = y as IMItem;
            if (redObj != null && greenObj != null)
            {
                // The sign of the code difference decides the order: with Service codes 3 and 1
                // the result is 2, so x sorts after y.
                return (IMUtils.RetrieveCodeFor(redObj.Service) - IMUtils.RetrieveCodeFor(greenObj.Service));
            }
            return result;
        }
        #endregion
    }

    public class IMItemComparer : IComparer<IMItem>
    {
        #region Constructors
        public IMItemComparer() : base()
        {}
        #endregion

        #region Methods
        /// <summary>
        /// Both arguments must be non-null, because x.TypeString and y.TypeString are read before
        /// anything else. Items of the same type are ordered by Value, and items of different types
        /// by their type codes.
        /// </summary>
        public int Compare(IMItem x, IMItem y)
        {
            int result = default(int);
            if (x.TypeString == y.TypeString)
            {
                // string.CompareTo compares using the current culture. A null y.Value gives a
                // positive result, so x sorts after it, but a null x.Value throws.
                result = (x.Value.CompareTo(y.Value));
            }
            else
            {
                // Example: if RetrieveCodeFor gives 2 for x's type and 5 for y's, the result is
                // -3, so x sorts first whatever their values.
                result = (IMUtils.RetrieveCodeFor(x.TypeString) - IMUtils.RetrieveCodeFor(y.TypeString));
            }
            return result;
        }
        #endregion
    }

    public class ContactItemComparer : IComparer<ContactItem>
    {
        #region Constructors
        public ContactItemComparer() : base()
        {}
        #endregion

        #region Methods
        /// <summary>
        /// Each call builds a new inner comparer. An AddressItem pair is checked before an IMItem
        /// pair, and mixed or unmatched types return 0.
        /// </summary>
        public int Compare(ContactItem x, ContactItem y)
        {
            int result = default(int);
            var redObj = x as AddressItem;
            var greenObj = y as AddressItem;
            if (redObj != null && greenObj != null)
            {
                return (((new AddressItemComparer() as IComparer<AddressItem>)).Compare(redObj, greenObj));
            }
            var blueObj = x as IMItem;
            var yellowObj = y as IMItem;
            if (blueObj != null && yellowObj != null)
            {
                return (((new IMItemComparer() as IComparer<IMItem>)).Compare(blueObj, yellowObj));
            }
            return result;
        }
        #endregion
    }

    public class ContactGroupComparer : IComparer<ContactGroup>
    {
        #region Constructors
        public ContactGroupComparer() : base()
        {}
        #endregion

        #region Methods
        /// <summary>
        /// Orders groups by DisplayName, with null names sorting before any non-null name. Both
        /// groups must be non-null themselves.
        /// </summary>
        public int Compare(ContactGroup x, ContactGroup y)
        {
            int result = default(int);
            // The equality check runs first, so two null names give 0 before any CompareTo is
            // tried on a null.
            if (x.DisplayName == y.DisplayName)
            {
                result = 0;
            }
            else if (x.DisplayName != null && (y.DisplayName == null || x.DisplayName.CompareTo(y.DisplayName) > 0))
            {
                // Reached when x has a name and y does not, or when x's name sorts later: "B"
                // against "A" gives 1, and "A" against null gives 1.
                result = 1;
            }
            else
            {
                // Covers a null x name against a named y, and an x name that sorts earlier: null
                // against "A" gives -1.
                result = -1;
            }
            return result;
        }
        #endregion
    }

    public class CookieApi
    {
        #region Properties
        // Declares InternetSetCookie
        [DllImport("wininet.dll", CharSet = CharSet.Auto, SetLastError = true)]
        extern static bool InternetSetCookie(string p0, string p1, string p2);

        // Declares InternetGetCookie
        [DllImport("wininet.dll", CharSet = CharSet.Auto, SetLastError = true)]
        extern static bool InternetGetCookie(string p0, string p1, StringBuilder p2, ref int p3);

        /// <summary>
        /// Public and mutable; every URL-less overload reads it when called, so assigning it
        /// redirects those calls.
        /// </summary>
        public static string WelmeroRootUrl = "http://192.168.2.101:21411/index.html";
        #endregion

        #region Methods
        // Gets the root url the cookies belong to
        static public string GetWelmeroRootUrl()
        {
            return WelmeroRootUrl;
        }

        /// <summary>
        /// Get cookie content
        /// </summary>
        /// <param name="lbszCookieName">Cookie name</param>
        /// <returns>The cookie value, or an empty string if it is not found</returns>
        static public string GetCookie(string lbszCookieName)
        {
            // Uses the shared root URL read at call time.
            return GetCookie(GetWelmeroRootUrl(), lbszCookieName);
        }

        /// <summary>
        /// Get the cookie content
        /// </summary>
        /// <param name="lpszUrlName">Url address</param>
        /// <param name="lbszCookieName">Cookie name</param>
        /// <returns>The cookie value, or an empty string if it is not found</returns>
        static public string GetCookie(string lpszUrlName, string lbszCookieName)
        {
            // Two-call pattern: the first call passes no buffer and gets the needed size through
            // size, and the method returns empty if that call fails or reports zero.
            int size = 0;
            if (!InternetGetCookie(lpszUrlName, null, null, ref size) || size <= 0)
            {
                return string.Empty;
            }
            StringBuilder cookieData = new StringBuilder(size);
            // The second call fills a buffer of the reported size; a failure here also yields an
            // empty string.
            if (!InternetGetCookie(lpszUrlName, null, cookieData, ref size))
            {
                return string.Empty;
            }
            string cookies = cookieData.ToString();
            // A null or empty name returns the whole raw cookie string, for example "sid=abc;
            // lang=en".
            if (string.IsNullOrEmpty(lbszCookieName))
            {
                return cookies;
            }
            // Including "=" in the prefix stops a name from matching a longer one: "sid" does not
            // match "sidx=1".
            string prefix = lbszCookieName + "=";
            foreach (string part in cookies.Split(';'))
            {
                // Trimming removes the space after each ';'. Example: "sid=abc; lang=en" with name
                // "lang" yields the item "lang=en", and the method returns "en".
                string item = part.Trim();
                // The first matching cookie wins. StartsWith(string) with no comparison argument
                // compares using the current culture.
                if (item.StartsWith(prefix))
                {
                    return item.Substring(prefix.Length);
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Clear Cookie
        /// </summary>
        /// <param name="strName">Cookie name</param>
        /// <returns>Whether the cookie was cleared</returns>
        static public bool ClearCookie(string strName)
        {
            // Clears against the shared root URL read at call time.
            return ClearCookie(GetWelmeroRootUrl(), strName);
        }

        /// <summary>
        /// Clear Cookie
        /// </summary>
        /// <param name="strUrl">Cookie domain to be cleared</param>
        /// <param name="strName">Cookie name</param>
        /// <returns>Whether the cookie was cleared</returns>
        static public bool ClearCookie(string strUrl, string strName)
        {
            // WinINet has no delete call, so the cookie is overwritten with an empty value that
            // expired a day ago. The result is whatever SetCookie reports.
            return SetCookie(strUrl, strName, string.Empty, DateTime.Now.AddDays(-1));
        }

        /// <summary>
        /// Set cookie content
        /// </summary>
        /// <param name="strName">Cookie name</param>
        /// <param name="strValue">Cookie value</param>
        /// <param name="dtExpires">Cookie expiry time</param>
        /// <returns>Whether the cookie was set</returns>
        static public bool SetCookie(string strName, string strValue, DateTime dtExpires)
        {
            // Uses the shared root URL read at call time.
            return SetCookie(GetWelmeroRootUrl(), strName, strValue, dtExpires);
        }

        /// <summary>
        /// Set cookie content
        /// </summary>
        /// <param name="strUrl">Cookie domain to be set</param>
        /// <param name="strName">Cookie name</param>
        /// <param name="strValue">Cookie value</param>
        /// <param name="dtExpires">Cookie expiry time</param>
        /// <returns>Whether the cookie was set</returns>
        static public bool SetCookie(string strUrl, string strName, string strValue, DateTime dtExpires)
        {
            // The "R" format gives the RFC 1123 GMT form used for cookie expiry, but it does not
            // convert the time zone, so ToUniversalTime must come first or local times would be
            // labelled GMT.
            return InternetSetCookie(strUrl, null, string.Format("{0}={1}; expires={2}", strName, strValue, dtExpires.ToUniversalTime().ToString("R")));
        }

        /// <summary>
        /// Set cookie content (no expiry time)
        /// </summary>
        /// <param name="strUrl">Cookie domain to be set</param>
        /// <param name="strValue">Cookie value</param>
        /// <returns>Whether the cookie was set</returns>
        static public bool SetCookie(string strUrl, string strValue)
        {
            // strValue is passed through as the whole cookie string, so it must already be in
            // "name=value" form. No expires attribute is added, which makes it a session cookie.
            return InternetSetCookie(strUrl, null, strValue);
        }
        #endregion
    }

    /// <summary>
    /// Device is untyped, and DeviceType and ConnectionType are the only hints this class carries
    /// about what it holds, so handlers must cast it themselves.
    /// </summary>
    public class DeviceConnectArgs : EventArgs
    {
        private DeviceType _deviceType;
        private ConnectionType _connectionType;
        private object _device;

        #region Properties
        public DeviceType DeviceType
        {
            get { return _deviceType; }
            set { _deviceType = value; }
        }

        public ConnectionType ConnectionType
        {
            get { return _connectionType; }
            set { _connectionType = value; }
        }

        public object Device
        {
            get { return _device; }
            set { _device = value; }
        }
        #endregion
    }
}
