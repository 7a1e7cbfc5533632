/*
 * Represents one SMS conversation summary parsed from JSON, plus the messages in it that matched a
 * keyword search. The search results live in two parallel collections, an ID list that keeps
 * insertion order and a dictionary from ID to messages, which the add and remove methods keep in
 * step.
 */
using System;
using System.Collections.Generic;
using System.Text;
using CoreTag;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	public class AirSMSGroup
	{
		public int GroupId { get; set; }

		public int MessageCount { get; set; }

		public int UnReadMessageCount { get; set; }

		public string ContactName { get; set; }

		public string ContactPhoneNumber { get; set; }

		public string Summary { get; set; }

		public SMSType LastSMSType { get; set; }

		public DateTime MaxDate { get; set; }

		public long MaxTimestamp { get; set; }

		public bool ContactHasPhoto { get; set; }

		/// <summary>
		/// 含有关键字的SMS Id列表
		/// </summary>
		public List<long> SearchSId { get; set; }

		/// <summary>
		/// 含有关键字的信息列表
		/// </summary>
		public Dictionary<long, List<SMSMessage>> SearchSMS { get; set; }

		public void AddSearchSMS(long sId, List<SMSMessage> listSMS)
		{
			// Both collections are created together on first use, so checking one covers the
			// other.
			if (SearchSId == null)
			{
				this.SearchSId = new List<long>();
				this.SearchSMS = new Dictionary<long, List<SMSMessage>>();
			}

			this.SearchSId.Add(sId);
			// A repeated sId is appended to the list but makes Dictionary.Add throw
			// ArgumentException.
			this.SearchSMS.Add(sId, listSMS);
		}

		public void RemoveSearchSMS(List<string> listSId)
		{
			// Expects AddSearchSMS to have run first; each string must parse as Int64, and IDs
			// that are not present are ignored.
			foreach (string strSId in listSId)
			{
				long sId = Convert.ToInt64(strSId);
				SearchSMS.Remove(sId);
				SearchSId.Remove(sId);
			}
		}

		public static AirSMSGroup ParseSMSGroup(string strGroup)
		{
			if (String.IsNullOrEmpty(strGroup)) return null;

			JsonObject joGroup = JsonObject.Parse(strGroup);

			AirSMSGroup result = ParseSMSGroup(joGroup);

			return result;
		}

		public static AirSMSGroup ParseSMSGroup(JsonObject joGroup)
		{
			AirSMSGroup result = new AirSMSGroup();
			result.GroupId = Convert.ToInt32(joGroup.get("id"));
			result.MessageCount = Convert.ToInt32(joGroup.get("size"));
			result.UnReadMessageCount = Convert.ToInt32(joGroup.get("unreadCount"));
			result.ContactName = joGroup.Get("address");
			result.ContactPhoneNumber = joGroup.Get("phoneNumber");
			result.Summary = joGroup.Get("body");

			result.LastSMSType = JsonObject.Convert<SMSType>(joGroup.Get("type"));

			result.MaxDate = Convert.ToDateTime(joGroup.get("date"));
			result.MaxTimestamp = Convert.ToInt64(joGroup.get("lastTimestamp"));
			// bool.Parse accepts only "true" or "false" in any case, so any other value throws
			// FormatException and a missing one throws ArgumentNullException.
			result.ContactHasPhoto = Convert.ToBoolean(bool.Parse(joGroup.Get("hasPhoto")));

			return result;
		}

	}
}
