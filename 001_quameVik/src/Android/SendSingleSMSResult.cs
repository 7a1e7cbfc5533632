/*
 * Holds the outcome of sending one SMS: a timestamp, a message ID, a thread ID and an integer
 * error code, each in a plain read-write property. It also has a static Convert that takes a JSON
 * string and an ExecuteResult, and a ToString override.
 */
using System;
using System.Web;


using quameVik.Authenticator;
namespace quameVik.Android {
	public class SendSingleSMSResult {
		private long timestamp;
		private int id;
		private int threadId;
		private int errorCode;

		public long Timestamp {
			get { return timestamp; }
			set { timestamp = value; }
		}

		public int ID {
			get { return id; }
			set { id = value; }
		}

		public int ThreadID {
			get { return threadId; }
			set { threadId = value; }
		}

		public int ErrorCode {
			get { return errorCode; }
			set { errorCode = value; }
		}
		public bool SendResult {
			get { return false; }
		}

		public static SendSingleSMSResult Convert(string strJson, ExecuteResult result) {
			return default(SendSingleSMSResult);
		}

		public override string ToString() {
			return default(string);
		}

	}
}
