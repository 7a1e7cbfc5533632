/*
 * Holds the details of one device link attempt as a plain mutable record: the device and its IDs,
 * the start type, result and error code, several boolean checks, a timestamp, a connect duration
 * and free-text detail. Each property reads and writes only its own private field, with no checks
 * or side effects, so callers can fill it in any order. No value is derived from another; Status,
 * for example, is set apart from Result and ErrorCode.
 */
using System;
using System.Web;


using quameVik.Authenticator;
namespace quameVik.Android {
	public class AirLinkDeviceInfo {
		private AirDevice device;
		private AirLinkDeviceResult result;
		private AirLinkDeviceType startType;
		private AirErrorCode errorCode;
		private string userID;
		private string deviceID;
		private bool hasPing;
		private bool hasLAN7bb;
		private bool hasMatch;
		private bool hasWAN7bb;
		private bool status;
		private DateTime currentTime;
		/// <summary>
		/// Kept as a double with no unit fixed here; the caller decides the scale.
		/// </summary>
		private double connectTime;

		private bool isRemote;
		private string detail;

		public AirDevice Device {
			get { return device; }
			set { device = value; }
		}

		public AirLinkDeviceResult Result {
			get { return result; }
			set { result = value; }
		}

		public AirLinkDeviceType StartType {
			get { return startType; }
			set { startType = value; }
		}

		public AirErrorCode ErrorCode {
			get { return errorCode; }
			set { errorCode = value; }
		}

		public string UserID {
			get { return userID; }
			set { userID = value; }
		}
		public string DeviceID {
			get { return deviceID; }
			set { deviceID = value; }
		}

		public bool HasPing {
			get { return hasPing; }
			set { hasPing = value; }
		}
		public bool HasLAN7bb {
			get { return hasLAN7bb; }
			set { hasLAN7bb = value; }
		}
		public bool HasMatch {
			get { return hasMatch; }
			set { hasMatch = value; }
		}
		public bool HasWAN7bb {
			get { return hasWAN7bb; }
			set { hasWAN7bb = value; }
		}
		public bool Status {
			get { return status; }
			set { status = value; }
		}
		public DateTime CurrentTime {
			get { return currentTime; }
			set { currentTime = value; }
		}
		public double ConnectTime {
			get { return connectTime; }
			set { connectTime = value; }
		}

		public bool IsRemote {
			get { return isRemote; }
			set { isRemote = value; }
		}
		public string Detail {
			get { return detail; }
			set { detail = value; }
		}

		/// <summary>
		/// Leaves every field at its default: null strings and references, false flags, zero-valued
		/// enums, a zero connect time and DateTime.MinValue for CurrentTime.
		/// </summary>
		public AirLinkDeviceInfo() : base() { }

	}
}
