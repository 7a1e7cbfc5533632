/*
 * Combines two JSON search replies for one device into a single result: conversations that match
 * the search, and phone numbers taken from matching messages. Convert drives the whole process.
 * The conversation reply decides whether any result exists at all, and the message reply, when one
 * is supplied, either fills the second list or marks the search as failed.
 */
using quameVik.CoreFoundation;
using System;
using System.Collections.Generic;

namespace quameVik.Android
{
    public class AirSMSSearchGroupResult
    {
        private bool _IsSucceed;
        private AirDevice _Device;
        private List<AirSMSGroup> _GroupSearchResult;
        private List<AirSMSGroup> _SMSSearchResult;

        public bool IsSucceed
        {
            get
            {
                return this._IsSucceed;
            }
            set
            {
                this._IsSucceed = value;
            }
        }

        public AirDevice Device
        {
            get
            {
                return this._Device;
            }
            set
            {
                this._Device = value;
            }
        }

        public List<AirSMSGroup> GroupSearchResult
        {
            get
            {
                return this._GroupSearchResult;
            }
            set
            {
                this._GroupSearchResult = value;
            }
        }

        public List<AirSMSGroup> SMSSearchResult
        {
            get
            {
                return this._SMSSearchResult;
            }
            set
            {
                this._SMSSearchResult = value;
            }
        }

        /// <summary>
        /// 把json格式的搜索结果转换为AirSMSSearchGroupResult.
        /// </summary>
        /// <param name="dev">设备</param>
        /// <param name="strGroupResult">会话搜索结果的json格式数据</param>
        /// <param name="strSMSResult">短信搜索结果的json格式数据</param>
        public static AirSMSSearchGroupResult Convert(AirDevice dev, string strGroupResult, string strSMSResult)
        {
            AirSMSSearchGroupResult result = null;
            JsonContainer groupJson = JsonContainer.Parse(strGroupResult);
            // A conversation reply whose code is not 200 makes Convert return null. From here on a
            // result always exists with both lists created empty, so the later steps only ever add
            // to them.
            if(groupJson["code"].AsInt32 == 200)
            {
                result = new AirSMSSearchGroupResult();
                result.IsSucceed = true;
                result.Device = dev;
                result.GroupSearchResult = new List<AirSMSGroup>();
                result.SMSSearchResult = new List<AirSMSGroup>();
                if (groupJson["suggestions"] != null)
                {
                    var suggestions = groupJson["suggestions"];
                    // Suggestions are read only when the key is present and holds an array. A
                    // missing key or any other value type leaves GroupSearchResult empty while
                    // IsSucceed stays true.
                    if (suggestions.ValueType == JsonTypeCode.Array)
                    {
                        foreach (var item in suggestions)
                        {
                            // Each suggestion becomes one AirSMSGroup identified by its thread_id,
                            // with title and recipients as the contact fields.
                            var tmpItem = new AirSMSGroup
                            {
                                GroupId = item["thread_id"].AsInt32,
                                ContactName = item["title"].ToString(),
                                ContactPhoneNumber = item["recipients"].ToString()
                            };
                            result.GroupSearchResult.Add(tmpItem);
                        }
                    }
                }

                // A null or empty message reply skips this block, so the result keeps IsSucceed
                // true and holds only conversation hits.
                if (!string.IsNullOrEmpty(strSMSResult))
                {
                    JsonContainer smsJson = JsonContainer.Parse(strSMSResult);
                    if (smsJson["code"].AsInt32 == 200)
                    {
                        if (smsJson["result"] != null)
                        {
                            var results = smsJson["result"];
                            if (results.ValueType == JsonTypeCode.Array)
                            {
                                foreach (var item in results)
                                {
                                    // Message hits carry only the num value, kept as
                                    // ContactPhoneNumber; GroupId and ContactName are not set
                                    // here.
                                    var tmpItem = new AirSMSGroup
                                    {
                                        ContactPhoneNumber = item["num"].ToString()
                                    };
                                    result.SMSSearchResult.Add(tmpItem);
                                }
                            }
                        }
                    }
                    else
                    {
                        // A message reply with a code other than 200 returns the object with
                        // IsSucceed false but with GroupSearchResult already filled, so callers
                        // must check IsSucceed as well as null.
                        result.IsSucceed = false;
                        return result;
                    }
                }
            }
            return result;
        }
    }
}
