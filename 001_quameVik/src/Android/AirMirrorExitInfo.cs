/*
 * Records the figures of one ended mirror session as a mutable record: the device, user and node
 * IDs, start, end, connect and use times as longs, a disconnect reason and type, total size and
 * frame count, peak speed, a forward type and a remote flag. Each property passes straight to its
 * own field, so nothing is checked or computed; UseTime, for instance, is not worked out from
 * StartTime and EndTime.
 */
using System.Web;


using quameVik.Authenticator;
namespace quameVik.Android {
	public class AirMirrorExitInfo {
		private AirDevice device;
		private string userID;
		private string nodeDeviceID;

		private long startTime;
		private long endTime;
		private long connectTime;
		private long useTime;
		private string disconnectReason;
		private long allSize;
		private long allFrames;
		private float maxSpeed;
		private int forwardType;
		private int disconnectType;

		private bool isRemote;

		public AirDevice Device {
			get { return device; }
			set { device = value; }
		}

		public string UserID {
			get { return userID; }
			set { userID = value; }
		}
		public string NodeDeviceID {
			get { return nodeDeviceID; }
			set { nodeDeviceID = value; }
		}

		public long StartTime {
			get { return startTime; }
			set { startTime = value; }
		}
		public long EndTime {
			get { return endTime; }
			set { endTime = value; }
		}
		public long ConnectTime {
			get { return connectTime; }
			set { connectTime = value; }
		}
		public long UseTime {
			get { return useTime; }
			set { useTime = value; }
		}
		public string DisconnectReason {
			get { return disconnectReason; }
			set { disconnectReason = value; }
		}
		public long AllSize {
			get { return allSize; }
			set { allSize = value; }
		}
		public long AllFrames {
			get { return allFrames; }
			set { allFrames = value; }
		}
		public float MaxSpeed {
			get { return maxSpeed; }
			set { maxSpeed = value; }
		}
		public int ForwardType {
			get { return forwardType; }
			set { forwardType = value; }
		}
		public int DisconnectType {
			get { return disconnectType; }
			set { disconnectType = value; }
		}

		public bool IsRemote {
			get { return isRemote; }
			set { isRemote = value; }
		}

		/// <summary>
		/// All numbers start at zero, and strings and Device at null, until a caller sets them.
		/// </summary>
		public AirMirrorExitInfo() : base() { }

	}
}
