/*
 * Holds the state of a phone call that arrives as JSON, along with routing data and the results of
 * call actions. Convert reads the call's scalar fields, then AddContacts puts each contact into
 * both the public Contacts list and the private Dict lookup. Convert makes a fresh instance each
 * time, so contacts from one message never mix with another's. The three success flags at the end
 * are plain fields that Convert does not set.
 */
using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;
namespace quameVik.Android
{
    public class AirCallState : IAirMsg
    {
        public string Name;
        public string PhoneNumber;
        public AirCallStateType CallStateType;
        public int MissedCallCount;
        private string _PID;
        private string _PIDSrc;
        private string _From;
        private AirDevice _Device;
        private string _PType;

        private List<PhoneContact> _Contacts = new List<PhoneContact>();
        /// <summary>
        /// Keyed by contact phone number, with "" standing in for a null number. A later contact
        /// with the same number replaces the earlier entry here, but both stay in Contacts.
        /// </summary>
        private Dictionary<string, PhoneContact> Dict = new Dictionary<string, PhoneContact>();

        public string PID
        {
            get { return _PID; }
            set { _PID = value; }
        }
        public string PIDSrc
        {
            get { return _PIDSrc; }
            set { _PIDSrc = value; }
        }
        public string From
        {
            get { return _From; }
            set { _From = value; }
        }
        public AirDevice Device
        {
            get { return _Device; }
            set { _Device = value; }
        }
        public string PType
        {
            get { return _PType; }
            set { _PType = value; }
        }
        public List<PhoneContact> Contacts
        {
            get { return _Contacts; }
            set { _Contacts = value; }
        }


        /// <summary>
        /// A call's state pushed by the phone: name, number, state (ringing, hookoff, endcall,
        /// misscall ...), missedCount and the matching contacts; null for a null object.
        /// </summary>
        public static AirCallState Convert(JsonObject dict)
        {
            if (dict == null)
                return null;
            AirCallState a = new AirCallState();
            a.Name = dict.get("name");
            a.PhoneNumber = dict.get("number");
            AirCallStateType type;
            // The parse ignores case, so "RINGING" and "ringing" match the same member. A missing
            // or unparseable state leaves CallStateType at the enum's default value.
            if (Enum.TryParse(dict.get("state"), true, out type))
                a.CallStateType = type;
            a.MissedCallCount = dict.getInt("missedCount");
            AddContacts(a, dict);
            return a;
        }
        private static void AddContacts(AirCallState a, JsonObject b)
        {
            // If the "contacts" key is absent or is not an array, the call keeps an empty contact
            // list.
            JsonArray contacts = b.Get("contacts") as JsonArray;
            if (contacts == null)
                return;
            foreach (JsonContainer c in contacts)
            {
                // A contact with no "number" takes the call's own number, so it is keyed under
                // that number in Dict. A missing "name" stays null.
                PhoneContact contact = new PhoneContact { Name = c["name"] == null ? null : c["name"].AsString, PhoneNumber = c["number"] == null ? a.PhoneNumber : c["number"].AsString };
                a.Contacts.Add(contact);
                a.Dict[contact.PhoneNumber ?? ""] = contact;
            }
        }

        public bool IsMuteSuccess;
        public bool IsDeclineSuccess;
        public bool IsAnswerCallSuccess;
    }
}
