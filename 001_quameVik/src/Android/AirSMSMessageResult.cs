/*
 * Parses one page of messages in an SMS conversation from JSON. Header counts and timestamps go
 * into properties, and each object in the "smss" array becomes an SMSMessage through ParseMessage.
 */
using System;
using System.Collections.Generic;
using System.Text;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class AirSMSMessageResult
	{
		public int GroupId { get; set; }
		public int Order { get; set; }
		public int Total { get; set; }
		public int Count { get; set; }
		public long MinTimestamp { get; set; }
		public long SelectTimestamp { get; set; }
		public int SelectMessageId { get; set; }
		public List<SMSMessage> ListSMSMessage { get; set; }

		public static AirSMSMessageResult ParseSMSMessageResult(string strJson)
		{
			AirSMSMessageResult result = new AirSMSMessageResult();

			JsonObject joResult = JsonObject.Parse(strJson);

			result.GroupId = Convert.ToInt32(joResult.get("id"));
			result.Order = Convert.ToInt32(joResult.get("order"));
			// Total takes "size" and Count takes "count", which are two distinct JSON keys.
			result.Total = Convert.ToInt32(joResult.get("size"));
			result.Count = Convert.ToInt32(joResult.get("count"));
			result.MinTimestamp = Convert.ToInt64(joResult.get("min"));
			result.SelectTimestamp = Convert.ToInt64(joResult.get("selectedTimestamp"));
			result.SelectMessageId = Convert.ToInt32(joResult.get("selectId"));

			object objListMessages = joResult.Get("smss");
			// ListSMSMessage stays null when "smss" is absent or is not a JsonArray; elements that
			// are not JsonObjects are skipped, so an array holding only such elements gives an
			// empty list.
			if (objListMessages != null) {
				JsonArray jaListMessage = objListMessages as JsonArray;
				if (jaListMessage != null) {
					List<SMSMessage> listMessage = new List<SMSMessage>();
					foreach (object objMessage in jaListMessage) {
						JsonObject joMessage = objMessage as JsonObject;
						if (joMessage != null) {
							SMSMessage message = ParseMessage(joMessage);
							listMessage.Add(message);
						}
					}

					result.ListSMSMessage = listMessage;
				}
			}

			return result;
		}

		/// <summary>
		/// Maps a message's JSON keys onto SMSMessage fields; "service_center" and "readabledate"
		/// are read under those exact spellings.
		/// </summary>
		private static SMSMessage ParseMessage(JsonObject jo)
		{
			SMSMessage sms = new SMSMessage();
			sms.SmsId = jo.Get("id");
			sms.SmsAddress = jo.Get("address");
			sms.SmsBody = jo.Get("body");
			sms.SmsDate = jo.Get("date");
			// Type and status go through their enums via JsonObject.Convert and are stored as
			// ints; the other fields keep the strings that Get returns.
			sms.SmsType = (int)JsonObject.Convert<SMSType>(jo.Get("type"));
			sms.SmsSubjectRead = jo.Get("subject");
			sms.SmsStatus = (int)JsonObject.Convert<SMSStatus>(jo.Get("status"));
			sms.SmsThreadId = jo.Get("threadId");
			sms.SmsIsRead = jo.Get("read");
			sms.SmsReadableDate = jo.Get("readabledate");
			sms.SmsPerson = jo.Get("person");
			sms.SmsProtocolId = jo.Get("protocol");
			sms.SmsServiceCenter = jo.Get("service_center");

			return sms;
		}
	}
}
