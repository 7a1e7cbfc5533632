/*
 * Keeps one contact manager per phone in a static cache keyed by device ID, guarded by a lock;
 * Instance creates the manager on first request and gives it the latest socket on every call. Load
 * asks the phone for its contacts over that socket, and ParseLoadResult turns the returned JSON
 * array into Contact objects, held both by identifier and as a list with a count. GetContact and
 * GetContactByPhoneNumber read that state, so they return null until contacts have been loaded or
 * assigned. The static number helpers normalise phone strings with regular expressions.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Collections.Generic;
using System.Collections.Specialized;

using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// The contacts of one phone, one manager per device through the static cache and private
    /// constructor; Load fetches them through the phone link.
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

        /// <summary>
        /// Set only by ParseLoadResult, so assigning Contacts directly leaves this count unchanged.
        /// </summary>
        private int intContactCount;

        // 排序方式
        private SortMode intSortMode;

        private List<string> listCustomLabels;

        private Thread objLoadThread;

        private Dictionary<LabelType, string> dictSystemLabels;

        /// <summary>
        /// Null until the first successful parse, which GetContact treats as "not found"; each
        /// later successful parse replaces it as a whole.
        /// </summary>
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

        /// <summary>The number without a leading country code (+NN or 00NN) and without spaces.</summary>
        public static string RemoveNationCode(string strPhoneNumber)
        {
            // Spaces, hyphens and parentheses go first, so "+44 (7911) 123-456" becomes
            // "+447911123456" and then "7911123456". The lookahead needs at least six digits after
            // the code, so a short number such as "+1234" is returned unchanged.
            string strNumber = RemoveWhiteSpace(strPhoneNumber);
            return System.Text.RegularExpressions.Regex.Replace(strNumber, @"^(\+|00)\d{1,2}(?=\d{6,})", "");
        }

        public static string RemoveWhiteSpace(string strName)
        {
            // A null input gives an empty string, so callers can chain this without null checks;
            // "(020) 555-1234" becomes "0205551234".
            return System.Text.RegularExpressions.Regex.Replace(strName ?? "", @"[\s\-()]", "");
        }

        public static AirdroidContact Instance(AirDevice dev, AirSocket socket)
        {
            // The lock makes lookup and insert one step, so two threads asking for the same device
            // at once still share a single instance.
            lock (objInstanceCache)
            {
                AirdroidContact contact;
                if (!objInstanceCache.TryGetValue(dev.DeviceID, out contact))
                {
                    contact = new AirdroidContact(dev, socket);
                    objInstanceCache[dev.DeviceID] = contact;
                }
                // The socket is replaced even for a cached instance, so later fetches use
                // whichever socket was passed most recently.
                contact.objAirSocket = socket;
                return contact;
            }
        }

        public static void RemoveDevice(string strDeviceID)
        {
            // The next Instance call for this device builds a fresh manager with no contacts, so
            // it has to load again.
            lock (objInstanceCache)
                objInstanceCache.Remove(strDeviceID);
        }

        private AirdroidContact(AirDevice dev, AirSocket socket)
        {
            objAirDevice = dev;
            objAirSocket = socket;
        }

        public List<ContactGroup> Groups
        {
            get { return null; }
            set { }
        }

        public List<Contact> Contacts
        {
            // The setter replaces only the list; the identifier map and ContactCount keep their
            // previous values.
            get { return listContacts; }
            set { listContacts = value; }
        }

        public int ContactCount
        {
            get { return intContactCount; }
        }

        public int NoPhoneContactCount
        {
            get { return 0; }
        }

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
            Contact contact = null;
            // Dictionary lookups throw on a null key, so a null identifier is answered with null
            // here instead.
            if (contacts_by_identifier != null && identifier != null)
                contacts_by_identifier.TryGetValue(identifier, out contact);
            return contact;
        }

        public ContactGroup GetGroup(string key)
        {
            return null;
        }

        public ContactGroup GetGroupByName(string name)
        {
            return null;
        }

        public bool Load()
        {
            return Load(false);
        }

        /// <summary>Fetches the phone's contacts (again when isRefresh), then raises OnLoadComplete.</summary>
        public bool Load(bool isRefresh)
        {
            // With contacts already present and no refresh asked for, the phone is not contacted
            // and OnLoadComplete is not raised.
            if (!isRefresh && listContacts != null)
                return true;
            // The event below is raised whether or not the fetch succeeded, and the caller gets
            // the same success flag that the event carries.
            ExecuteResult result = FetchAllContact();
            ParseLoadResult(result);
            OnLoadComplete?.Invoke(this, new AirEventArgs { Msg = result, Device = objAirDevice });
            return result.Result;
        }

        private void LoadThread(object state)
        {
        }

        private void ParseLoadResult(ExecuteResult objExecuteResult)
        {
            // On a failed fetch the earlier contacts, map and count stay as they were, so a failed
            // refresh keeps the old data.
            if (!objExecuteResult.Result)
                return;
            // The new map is filled completely before it replaces contacts_by_identifier, so
            // GetContact sees either the old set or the whole new one.
            Dictionary<string, Contact> dictContact = new Dictionary<string, Contact>();
            RemoteResultToContactList(objExecuteResult.Data as JsonArray, dictContact, new Dictionary<string, ContactGroup>());
            contacts_by_identifier = dictContact;
            // The list follows the dictionary's enumeration order rather than the order in the
            // phone's reply.
            listContacts = new List<Contact>(dictContact.Values);
            intContactCount = listContacts.Count;
        }

        private void ClearCache()
        {
        }

        private bool IsConnected()
        {
            return true;
        }

        /// <summary>The phone's contacts: {"code":200,"contacts":[{"id","name","phones":[{"number","label"}]}]}.</summary>
        private ExecuteResult FetchAllContact()
        {
            ExecuteResult result = new ExecuteResult();
            string strReply = objAirSocket.GetDataFromPhone(objAirDevice, AirSocket.URL_CONTACTS);
            // A null or empty reply gives no JSON object, which leads to Code 0, Result false and
            // Data null.
            JsonObject jo = string.IsNullOrEmpty(strReply) ? null : JsonParser.ParseString(strReply);
            result.Code = jo == null ? 0 : jo.getInt("code");
            // Only code 200 counts as success; a reply such as {"code":404} makes Load return
            // false.
            result.Result = result.Code == 200;
            result.Data = jo == null ? null : jo.Get("contacts");
            return result;
        }

        private ExecuteResult FetchOneContact(string strName, ref bool isResultOk)
        {
            return null;
        }

        private void RemoteResultToContactList(JsonArray parsedResult, Dictionary<string, Contact> dictContact, Dictionary<string, ContactGroup> dictGroup)
        {
            // A successful reply with no "contacts" array adds nothing here, so ParseLoadResult
            // still replaces the old contacts with an empty set and the count drops to 0.
            if (parsedResult == null)
                return;
            foreach (KeyValuePair<string, Contact> pair in ParseContacts(parsedResult))
                dictContact[pair.Key] = pair.Value;
        }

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

        /// <summary>The number as it can be dialled (digits, a leading +, * and #); null when none is left.</summary>
        public static string CheckPhoneNumber(string strPhoneNumber)
        {
            string strNumber = System.Text.RegularExpressions.Regex.Replace(strPhoneNumber ?? "", @"[^\d+*#]", "");
            // Every character except digits, +, * and # is removed: "tel: 555-0109 #2" becomes
            // "5550109#2", and "abc" or null gives null.
            return strNumber.Length == 0 ? null : strNumber;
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
            Dictionary<string, Contact> dict = new Dictionary<string, Contact>();
            // Entries that are not JSON objects are skipped without error.
            foreach (JsonContainer jc in parsedResult)
            {
                JsonObject jo = jc as JsonObject;
                if (jo == null)
                    continue;
                Contact contact = new Contact { Identifier = jo.get("id"), FirstName = jo.get("name"), PhoneNumbers = new List<ContactItem>() };
                JsonArray phones = jo.Get("phones") as JsonArray;
                if (phones != null)
                    foreach (JsonContainer ph in phones)
                        contact.PhoneNumbers.Add(CreatePhoneItem(contact.FirstName, ph["number"].AsString, "phone", ph["label"] == null ? null : ph["label"].AsString, ph["number"].AsString, LabelType.Mobile));
                // An entry without an id is keyed by the current count, so the first one becomes
                // "0", while the Contact's own Identifier stays null. Entries whose ids match,
                // including an id that equals such a count string, overwrite each other, so
                // ContactCount counts distinct keys.
                dict[contact.Identifier ?? dict.Count.ToString()] = contact;
            }
            return dict;
        }

        private ContactItem CreatePhoneItem(string name, string value, string mime, string label, string data, LabelType type)
        {
            // Only the value and label type are stored; the name, mime, label and data arguments
            // are not used.
            return new ContactItem { Value = value, LabelType = type };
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

        public Contact GetContactByPhoneNumber(string strPhoneNumber)
        {
            // Both sides are normalised the same way, so "0044 7911 123456" matches a stored
            // "+447911123456". A null or blank input gives an empty key and returns null.
            string strKey = RemoveNationCode(strPhoneNumber);
            if (listContacts == null || strKey.Length == 0)
                return null;
            // A linear scan that returns the first contact in list order with any matching number.
            foreach (Contact contact in listContacts)
                if (contact.PhoneNumbers != null && contact.PhoneNumbers.Exists(p => RemoveNationCode(p.Value) == strKey))
                    return contact;
            return null;
        }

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
