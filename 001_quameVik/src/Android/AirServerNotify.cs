/*
 * A notice record made of string fields, a collect flag and a linked AirNotify. It is filled
 * either member by member through the empty constructor, or from a JSON body. The JSON constructor
 * copies twelve string keys into their backing fields. The date stays the raw text it arrived as.
 * Icon, IsCollect and AlertNotify are not read from JSON and keep their defaults until set.
 */
using quameVik.CoreFoundation;
using System;

namespace quameVik.Android
{
    public class AirServerNotify
    {
        private string _MID;
        private string _ID;
        /// <summary>
        /// Kept apart from IconUrl. The JSON constructor fills only IconUrl, so Icon stays null
        /// until assigned.
        /// </summary>
        private string _Icon;
        private string _IconUrl;
        private string _Title;
        private string _NikeName;
        private string _Body;
        private string _Type;
        /// <summary>
        /// Held as received. Nothing here parses it, so comparing or sorting notices by date works
        /// on the text.
        /// </summary>
        private string _Date;
        private string _State;
        private string _Email;
        private string _Operate;
        private string _Url;
        /// <summary>
        /// Never read from JSON, so it is false for every newly built notice until a caller sets
        /// it.
        /// </summary>
        private bool _IsCollect;

        /// <summary>
        /// Neither constructor sets this, so it is null until linked by a caller.
        /// </summary>
        private AirNotify _AlertNotify;

        public string MID
        {
            get { return _MID; }
            set { _MID = value; }
        }

        public string ID
        {
            get { return _ID; }
            set { _ID = value; }
        }

        public string Icon
        {
            get { return _Icon; }
            set { _Icon = value; }
        }
        public string IconUrl
        {
            get { return _IconUrl; }
            set { _IconUrl = value; }
        }
        public string Title
        {
            get { return _Title; }
            set { _Title = value; }
        }
        public string NikeName
        {
            get { return _NikeName; }
            set { _NikeName = value; }
        }
        public string Body
        {
            get { return _Body; }
            set { _Body = value; }
        }

        public string Type
        {
            get { return _Type; }
            set { _Type = value; }
        }

        public string Date
        {
            get { return _Date; }
            set { _Date = value; }
        }

        public string State
        {
            get { return _State; }
            set { _State = value; }
        }
        public string Email
        {
            get { return _Email; }
            set { _Email = value; }
        }
        public string Operate
        {
            get { return _Operate; }
            set { _Operate = value; }
        }
        public string Url
        {
            get { return _Url; }
            set { _Url = value; }
        }
        public bool IsCollect
        {
            get { return _IsCollect; }
            set { _IsCollect = value; }
        }

        public AirNotify AlertNotify
        {
            get { return _AlertNotify; }
            set { _AlertNotify = value; }
        }

        /// <summary>
        /// Leaves every string null and IsCollect false, for callers that fill the properties
        /// themselves.
        /// </summary>
        public AirServerNotify()
        { }
        /// <summary>A notice from the members of the same names (lower case) of the JSON body.</summary>
        public AirServerNotify(JsonObject body)
        {
            _MID = body.getString("mid");
            _ID = body.getString("id");
            // The JSON key is "icon_url", with an underscore. The "nickname" key two lines below
            // feeds NikeName.
            _IconUrl = body.getString("icon_url");
            _Title = body.getString("title");
            _NikeName = body.getString("nickname");
            _Body = body.getString("body");
            _Type = body.getString("type");
            _Date = body.getString("date");
            _State = body.getString("state");
            _Email = body.getString("email");
            _Operate = body.getString("operate");
            _Url = body.getString("url");
        }
    }
}
