/*
 * Describes a request for a notification icon through plain read-write properties for the request
 * type, the device, a chat ID, an icon MD5 and an APK ID. It also implements IEquatable, so two
 * requests can be compared through Equals.
 */
using System;
using System.Web;


using quameVik.Authenticator;
namespace quameVik.Android {
	public class NotifyIconRequest : IEquatable<NotifyIconRequest> {
		private NotifyIconRequestType msgType;
		private AirDevice device;
		private string chatId;
		private string iconMD5;
		private string apkId;

		public NotifyIconRequestType Type {
			get { return msgType; }
			set { msgType = value; }
		}

		public AirDevice Device {
			get { return device; }
			set { device = value; }
		}


		public string ChatID {
			get { return chatId; }
			set { chatId = value; }
		}
		public string IconMd5 {
			get { return iconMD5; }
			set { iconMD5 = value; }
		}
		public string ApkID {
			get { return apkId; }
			set { apkId = value; }
		}

		public NotifyIconRequest(AirNotify notify) : base() { }

		public string GetNotifyIconFilePath() {
			return default(string);
		}

		public bool Equals(NotifyIconRequest other) {
			return default(bool);
		}
	}
}
