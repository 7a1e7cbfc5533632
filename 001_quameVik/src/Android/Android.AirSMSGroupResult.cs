/*
 * Turns a JSON reply into one page of SMS conversation groups, together with its count, total and
 * minimum timestamp. ParseSMSGroupResult is the only builder: it parses the text, checks the reply
 * code and maps each entry of the recipients array to an AirSMSGroup.
 */
using quameVik.CoreFoundation;
using System.Collections.Generic;

namespace quameVik.Android
{
    public class AirSMSGroupResult : ExecuteResult
    {
        private int _Count;
        private int _Total;
        private long _MinTimestamp;
        private List<AirSMSGroup> _ListSMSGroup;

        public int Count
        {
            get
            {
                return this._Count;
            }
            set
            {
                this._Count = value;
            }
        }

        public int Total
        {
            get
            {
                return this._Total;
            }
            set
            {
                this._Total = value;
            }
        }

        public long MinTimestamp
        {
            get
            {
                return this._MinTimestamp;
            }
            set
            {
                this._MinTimestamp = value;
            }
        }

        public List<AirSMSGroup> ListSMSGroup
        {
            get
            {
                return this._ListSMSGroup;
            }
            set
            {
                this._ListSMSGroup = value;
            }
        }

        /// <summary>
        /// 解析AirSMSGroup结果.
        /// </summary>
        /// <param name="strJson">被解析的json格式的数据</param>
        public static AirSMSGroupResult ParseSMSGroupResult(string strJson)
        {
            AirSMSGroupResult result = null;
            JsonContainer jsonContainer = JsonContainer.Parse(strJson);
            // Codes 200 and 300 both yield a result. Any other code leaves result null, so callers
            // must check for null before reading it.
            switch (jsonContainer[AirResKey.Code].AsInt32)
            {
                case 200:
                case 300:
                    result = new AirSMSGroupResult();
                    result.Count = jsonContainer[AirResKey.count].AsInt32;
                    result.Total = jsonContainer[AirResKey.total].AsInt32;
                    result.MinTimestamp = jsonContainer[AirResKey.min_timestamp].AsInt64;
                    // The key recipients appears at two levels: here it names the array of
                    // conversations, while inside each entry it holds the recipient text that is
                    // stored as ContactPhoneNumber.
                    JsonContainer jsonListSMSGroup = jsonContainer["recipients"];
                    // The list is created before the null check, so a reply without the array
                    // still gives an empty list, never a null one.
                    result.ListSMSGroup = new List<AirSMSGroup>();
                    if(jsonListSMSGroup != null)
                    {
                        AirSMSGroup newSmsGroup;
                        foreach (JsonContainer jsonGroup in jsonListSMSGroup)
                        {
                            newSmsGroup = new AirSMSGroup();
                            // Each entry maps thread_id, title and recipients to GroupId,
                            // ContactName and ContactPhoneNumber, one group per array element.
                            newSmsGroup.GroupId = jsonGroup["thread_id"].AsInt32;
                            newSmsGroup.ContactName = jsonGroup["title"].AsString;
                            newSmsGroup.ContactPhoneNumber = jsonGroup["recipients"].AsString;
                            result.ListSMSGroup.Add(newSmsGroup);
                        }
                    }
                    break;
            }
            return result;
        }
    }
}
