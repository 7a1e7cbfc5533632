using System;
using System.Drawing;
using System.Threading;
using System.Collections.Generic;
using System.Collections.Specialized;

using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// One manager per device is intended through the static cache and private constructor, but
    /// every member here returns a fixed default, so callers get null lists and zero counts.
    /// </summary>
    public class AirdroidContact : IDeviceContact
    {
        // 静态实例缓存
        private static Dictionary<string, AirdroidContact> objInstanceCache = new Dictionary<string, AirdroidContact>();

        // 设备对象
        private AirDevice objAirDevice;

        // socket对象
        private AirSocket objAirSocket;

        private List<ContactGroup> listGroups;

        private List<Contact> listContacts;

        private int intContactCount;

        // 排序方式
        private SortMode intSortMode;

        private List<string> listCustomLabels;

        private Thread objLoadThread;

        private Dictionary<LabelType, string> dictSystemLabels;

        private Dictionary<string, Contact> contacts_by_identifier;

        private StringDictionary dictLabelNames;

        private Dictionary<string, SubItem> dictSubItems;

        private Dictionary<string, Contact> multi_line_contacts_by_identifier;

        private Dictionary<string, ContactGroup> dictGroups;

        private Dictionary<string, Image> pictures_by_identifier;

        private Dictionary<string, Image> dictGroupPictures;

        private Thread objPictureThread;

        // 加载事件
        public event EventHandler<AirEventArgs> OnLoadComplete;

        // 加载头像完成事件
        public event EventHandler<AirEventArgs> OnPhotoLoaded;

        // 加载所有头像完成事件
        public event EventHandler<AirEventArgs> OnLoadPhotoComplete;

        public static string RemoveNationCode(string strPhoneNumber)
        {
            // Always returns null, so callers that chain string calls on the result will throw
            // NullReferenceException.
            return null;
        }

        public static string RemoveWhiteSpace(string strName)
        {
            return null;
        }

        /// <summary>
        /// Always returns null and never touches objInstanceCache, so every caller must null-check
        /// before use.
        /// </summary>
        public static AirdroidContact Instance(AirDevice dev, AirSocket socket)
        {
            return null;
        }

        public static void RemoveDevice(string strDeviceID)
        {
        }

        /// <summary>
        /// Private, so an instance can only come from inside this class; the constructor only
        /// stores the device and socket and leaves every list and dictionary null.
        /// </summary>
        private AirdroidContact(AirDevice dev, AirSocket socket)
        {
            objAirDevice = dev;
            objAirSocket = socket;
        }

        /// <summary>
        /// Both getter and setter are no-ops; an assigned list is discarded and the next read still
        /// returns null.
        /// </summary>
        public List<ContactGroup> Groups
        {
            get { return null; }
            set { }
        }

        public List<Contact> Contacts
        {
            get { return null; }
            set { }
        }

        /// <summary>
        /// Always zero whatever was loaded, so a loop bounded by this count never runs.
        /// </summary>
        public int ContactCount
        {
            get { return 0; }
        }

        public int NoPhoneContactCount
        {
            get { return 0; }
        }

        /// <summary>
        /// The setter discards the value and the getter always yields the enum's zero value.
        /// </summary>
        public SortMode SortMode
        {
            get { return default(SortMode); }
            set { }
        }

        public Dictionary<LabelType, string> SystemLabels
        {
            get { return null; }
            set { }
        }

        public List<string> CustomLabels
        {
            get { return null; }
            set { }
        }

        public Contact GetContact(string identifier)
        {
            return null;
        }

        public ContactGroup GetGroup(string key)
        {
            return null;
        }

        public ContactGroup GetGroupByName(string name)
        {
            return null;
        }

        /// <summary>
        /// Returns true without loading anything and without raising OnLoadComplete, so a caller
        /// that waits for that event never receives it.
        /// </summary>
        public bool Load()
        {
            return true;
        }

        /// <summary>
        /// Reports success for both a first load and a refresh while performing neither.
        /// </summary>
        public bool Load(bool isRefresh)
        {
            return true;
        }

        private void LoadThread(object state)
        {
        }

        private void ParseLoadResult(ExecuteResult objExecuteResult)
        {
        }

        private void ClearCache()
        {
        }

        /// <summary>
        /// Always true, so any check gated on it always passes.
        /// </summary>
        private bool IsConnected()
        {
            return true;
        }

        private ExecuteResult FetchAllContact()
        {
            return null;
        }

        private ExecuteResult FetchOneContact(string strName, ref bool isResultOk)
        {
            return null;
        }

        private void RemoteResultToContactList(JsonArray parsedResult, Dictionary<string, Contact> dictContact, Dictionary<string, ContactGroup> dictGroup)
        {
        }

        /// <summary>
        /// Starts no thread and raises neither OnPhotoLoaded nor OnLoadPhotoComplete.
        /// </summary>
        public void LoadAllPicture()
        {
        }

        public void StopLoadPicture()
        {
        }

        private void LoadingLang()
        {
        }

        private void LoadingPagePhoto(Contact contact)
        {
        }

        /// <summary>
        /// Returns null for every input, including well-formed numbers.
        /// </summary>
        public static string CheckPhoneNumber(string strPhoneNumber)
        {
            return null;
        }

        public void LoadPicture(Contact person)
        {
        }

        private string FetchContactPhoto(Contact person)
        {
            return null;
        }

        private void ParsePhotoList(JsonArray photoResult, Dictionary<string, Contact> dictContact)
        {
        }

        private Dictionary<string, ContactGroup> ParseGroups(JsonArray parsedResult)
        {
            return null;
        }

        private Dictionary<string, Contact> ParseContacts(JsonArray parsedResult)
        {
            return null;
        }

        private ContactItem CreatePhoneItem(string name, string value, string mime, string label, string data, LabelType type)
        {
            return null;
        }

        private ContactItem CreateEmailItem(string name, string value, string mime, string label, string data, LabelType type, ContactItem title)
        {
            return null;
        }

        private IMItem CreateIMItem(string name, string value, string mime, string label, string data, LabelType type, JsonObject json)
        {
            return null;
        }

        private OrganizationItem CreateOrganizationItem(string strName, string strValue, string mimetype, string label, string data, LabelType type, JsonObject v)
        {
            return null;
        }

        private NameItem CreateNameItem(string parsedResult, string mimetype, JsonObject json)
        {
            return null;
        }

        private AddressItem CreateAddressItem(string strName, string strValue, string mimetype, string label, string data, LabelType type, JsonObject v)
        {
            return null;
        }

        /// <summary>
        /// Every Changes overload returns true without sending anything; the callback here is never
        /// invoked.
        /// </summary>
        public bool Changes(List<Contact> listContact, List<ContactGroup> listGroup, SyncConflictEventHandler exitCallBack)
        {
            return true;
        }

        public bool Changes(Contact contact)
        {
            return true;
        }

        public bool Changes(ContactGroup group)
        {
            return true;
        }

        public bool Changes(List<Contact> listContact)
        {
            return true;
        }

        public bool Changes(List<ContactGroup> listGroup)
        {
            return true;
        }

        public bool Changes(Contact contact, ContactGroup group)
        {
            return true;
        }

        public bool Changes(Contact contact, List<ContactGroup> listGroup)
        {
            return true;
        }

        public bool Changes(List<Contact> listContact, ContactGroup group)
        {
            return true;
        }

        public bool Changes(List<Contact> listContact, List<ContactGroup> listGroup)
        {
            return true;
        }

        /// <summary>
        /// Lookup by phone number always misses and returns null.
        /// </summary>
        public Contact GetContactByPhoneNumber(string strPhoneNumber)
        {
            return null;
        }

        /// <summary>
        /// Both avatar lookups return null, so display code must supply its own placeholder image.
        /// </summary>
        public Image GetAvaterByPhoneNumber(string strPhoneNumber)
        {
            return null;
        }

        public Image GetAvaterByGroupId(string strGroupId)
        {
            return null;
        }
    }
}
