/*
 * Turns a phone text message, received as JSON, into the shared SMSMessage fields, and adds the
 * routing data required by IAirMsg. Convert maps thread id, address, body and similar keys onto
 * the base fields. Missing text fields become empty strings. A millisecond timestamp becomes local
 * time. IsSend and Read are derived from the raw type and read values. Icon and SMSType are plain
 * storage.
 */
using System;
using System.Drawing;
using quameVik.CoreFoundation;
using System.Web;
namespace quameVik.Android
{
    public class AirSMS : quameVik.CoreFoundation.SMSMessage, IAirMsg
    {
        private string _PID;
        private string _PIDSrc;
        private string _From;
        private AirDevice _Device;
        private string _PType;

        /// <summary>
        /// The raw integer type sent by the phone. It stays 0 until Convert or a caller sets it.
        /// </summary>
        private int _SMSType = 0;
        public Image Icon = null;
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
        public int SMSType
        {
            get { return _SMSType; }
            set { _SMSType = value; }
        }
        /// <summary>
        /// A message of the phone (keys of a thread's messages: id, threadId, address, body, date in
        /// milliseconds, type, read, pid); null for a null object.
        /// </summary>
        public static AirSMS Convert(JsonObject dict)
        {
            if (dict == null)
                return null;
            AirSMS sms = new AirSMS();
            sms.MessageROWID = dict.get("id") ?? "";
            sms.GroupID = dict.get("threadId") ?? "";
            sms.PhoneNumber = dict.get("address") ?? "";
            sms.Name = dict.get("name") ?? "";
            sms.Content = dict.get("body") ?? "";
            // The date counts milliseconds since the Unix epoch and is converted to local time.
            // For example, 1500 is one and a half seconds past the epoch, shown in the machine's
            // time zone.
            sms.CreateDate = DateTimeOffset.FromUnixTimeMilliseconds(dict.getLong("date")).LocalDateTime;
            sms.SMSType = dict.getInt("type");
            // Every type other than Inbox counts as sent, including the default 0.
            sms.IsSend = sms.SMSType != (int)quameVik.Android.SMSType.Inbox;
            // Read is true if the value is the string "1" or if it reads as a boolean true.
            sms.Read = dict.get("read") == "1" || dict.getBool("read");
            // PID is the one field left null when absent, unlike the text fields above, which fall
            // back to "".
            sms.PID = dict.get("pid");
            return sms;
        }
        public static bool Update(JsonObject dict, AirSMS value)
        {

            return true;
        }
        public static string CreatePid()
        {
            
            return "";
        }
    }
}
