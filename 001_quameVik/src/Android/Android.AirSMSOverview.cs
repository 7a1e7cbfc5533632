/*
 * Holds counts that describe a device's SMS store: the total number of messages, unread messages,
 * drafts and failed sends, and the number of conversations in each of those states. Convert builds
 * the object from a JSON reply, reading each of the eight counts from its own AirResKey field.
 */
using System;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public class AirSMSOverview
    {
        private int _All;
        private int _UnRead;
        private int _Draft;
        private int _Error;
        private int _ThreadCount;
        private int _ThreadUnreadCount;
        private int _ThreadDraftCount;
        private int _ThreadFailCount;

        public int All
        {
            //短信总数
            get
            {
                return this._All;
            }
            set
            {
                this._All = value;
            }
        }

        public int UnRead
        {
            //未读短信条数
            get
            {
                return this._UnRead;
            }
            set
            {
                this._UnRead = value;
            }
        }

        public int Draft
        {
            //短信草稿条数
            get
            {
                return this._Draft;
            }
            set
            {
                this._Draft = value;
            }
        }

        public int Error
        {
            //发送失败的短信条数.
            get
            {
                return this._Error;
            }
            set
            {
                this._Error = value;
            }
        }

        public int ThreadCount
        {
            //短信会话总数
            get
            {
                return this._ThreadCount;
            }
            set
            {
                this._ThreadCount = value;
            }
        }

        public int ThreadUnreadCount
        {
            //有未读短信的会话总数
            get
            {
                return this._ThreadUnreadCount;
            }
            set
            {
                this._ThreadUnreadCount = value;
            }
        }

        public int ThreadDraftCount
        {
            //有短信草稿的会话总数
            get
            {
                return this._ThreadDraftCount;
            }
            set
            {
                this._ThreadDraftCount = value;
            }
        }

        public int ThreadFailCount
        {
            //发送失败的最近短信会话总数.
            get
            {
                return this._ThreadFailCount;
            }
            set
            {
                this._ThreadFailCount = value;
            }
        }

        /// <summary>
        /// 把json格式的数据转换为AirSMSOverview.
        /// </summary>
        /// <param name="strJson">被转换的json格式的数据</param>
        public static AirSMSOverview Convert(string strJson)
        {
            AirSMSOverview result = null;
            JsonContainer jsonContainer = JsonContainer.Parse(strJson);
            // Only reply code 200 produces an object. For any other code Convert returns null
            // rather than an instance with zero counts, so a null result means the reply was
            // rejected, not that the store is empty.
            if(jsonContainer[AirResKey.Code].AsInt32 == 200)
            {
                result = new AirSMSOverview();
                // Message-level counts are read first and conversation-level counts follow. For
                // example, All = 120 with ThreadCount = 15 means 120 messages spread over 15
                // conversations. The two levels are separate fields, and nothing here checks that
                // UnRead stays within All.
                result.All = jsonContainer[AirResKey.all].AsInt32;
                result.UnRead = jsonContainer[AirResKey.unread].AsInt32;
                result.Draft = jsonContainer[AirResKey.draft].AsInt32;
                result.Error = jsonContainer[AirResKey.error].AsInt32;
                result.ThreadCount = jsonContainer[AirResKey.thread_count].AsInt32;
                result.ThreadUnreadCount = jsonContainer[AirResKey.thread_unread_count].AsInt32;
                result.ThreadDraftCount = jsonContainer[AirResKey.thread_draft_count].AsInt32;
                result.ThreadFailCount = jsonContainer[AirResKey.thread_fail_count].AsInt32;
            }
            return result;
        }
    }
}
