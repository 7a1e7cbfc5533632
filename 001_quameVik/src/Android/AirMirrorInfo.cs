/*
 * Holds the state of one mirroring session with a phone: ports and addresses, the socket and
 * WebSocket in use, worker threads, an outgoing byte queue and an incoming byte buffer, addon
 * version data, and camera, audio and microphone flags. It also holds MQTT and TURN credentials
 * and session timing and size figures. Nearly all of it is plain auto-properties that other code
 * reads and writes; the only logic is the constructor and four intent methods. Each intent method
 * builds a URL path and hands it to SendIntent, which asks the shared AirSocket.Instance to fetch
 * that path from the phone bound in the constructor and counts any non-empty reply as success.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Net.Sockets;
using WebSocket4Net;
using System.Threading;
using quameVik.CoreFoundation;
using System.Drawing.Imaging;
using quameVik.Device;

namespace quameVik.Android;

public class AirMirrorInfo
{
	/// <summary>
	/// Static and writable, so one assignment changes the value seen through every instance;
	/// nothing in this class reads it.
	/// </summary>
	public static int AddonSupportWebSocketVersion = 28;

	/// <summary>
	/// A public field rather than a property, so it is read and written directly without going
	/// through an accessor.
	/// </summary>
	public AirMirrorMode MirrorRootMod;

	public int inHasSupportWebSocket;

	/// <summary>
	/// Not tied to HasSupportAirInputSeparation: that property has its own backing store, so
	/// setting either one leaves the other unchanged.
	/// </summary>
	public int inHasSupportAirInputSeparation;

	/// <summary>
	/// The phone this session belongs to, fixed by the constructor; SendIntent passes it to
	/// AirSocket.Instance.GetDataFromPhone so every intent is addressed to this device.
	/// </summary>
	private AirDevice device;

	/// <summary>
	/// Every accessor in this class carries MethodImplOptions.NoInlining, so the JIT compiles each
	/// get and set as a real call instead of folding it into the caller; the stored values still
	/// behave like any auto-property.
	/// </summary>
	public int GlobalPort
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int LocalPort
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string WanIP
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int WanPort
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string WssUrl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int Timestamp
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int VersionNumber
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string VDSURL
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int AmendRotate
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int AmendRotateStartOrient
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int TotalRotation
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public Socket Socket
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public WebSocket WebSocket
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsWebsocketonnectEnded
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public Thread SendCheckWebSocketLAN
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HaveImage
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HaveFullImage
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Written with its full namespace because both System.Threading and System.Windows.Forms are
	/// imported and each defines a Timer type, so the short name would be ambiguous.
	/// </summary>
	public System.Threading.Timer WebSocketTimeout
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasWebSocketConnected
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Has no setter, so the queue created in the constructor is the one every caller shares for
	/// the life of the object. Queue&lt;T&gt; does no locking of its own, so threads that enqueue
	/// and dequeue must coordinate around it.
	/// </summary>
	public Queue<byte[]> Send
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
	}

	public Thread SendThread
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Unlike Send, this list is not created by the constructor and stays null until some caller
	/// assigns it.
	/// </summary>
	public List<byte> Receive
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public Thread ReceiveThread
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasWillSupportAddon
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasSupportAirMirror
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasSupportAddon
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int AddonVersion
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int CurrentAddonVersion
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string AddonName
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string AddonDownloadUrl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsAddonUpdateFromUrl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string AddonUpdateLogUrl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int AddonMatchPhoneVersion
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string AddonMatchMacVersion
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string AddonMatchWinVersion
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Always reports true; it does not read the inHasSupportWebSocket field, and since it has no
	/// setter it cannot be changed per device.
	/// </summary>
	public bool HasSupportWebSocket
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return true;
		}
	}

	public bool HasSupportAirInputSeparation
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public byte[] HeartbeatData
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public Thread HeartbeatThread
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// An AutoResetEvent lets one waiting thread through per Set and then closes again, so two Set
	/// calls made before anyone waits release only one wait.
	/// </summary>
	public AutoResetEvent HeartbeatEvent
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>The phone reported its screen locked: the lock action has nothing to do.</summary>
	public bool IsLocked { get; set; }

	public ScreenshotDefinition Definition
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasHeartbeat
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsVDSStopped
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool CanRenderImage
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long VDSStoppedTimeStamp
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsCameraRefreshing
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string RemoteURL
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsWebRTC
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int BytesRecv
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long StartTime
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long EndTime
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long StartControlTime
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long EndControlTime
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long ConnectTime
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long UseTime
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string DisconnectReason
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long AllSize
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public long AllFrames
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public float MaxSpeed
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int ForwardType
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int DisconnectType
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasUsedVoice
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasUsedControl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasTriedControl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsConnecting
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasSendConnectFailed
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string SessionID
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public double ConnectDuration
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public double ApiDuration
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public double TurnServer2Duration
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Only the device and the Send queue are set here, because Send's getter-only auto-property
	/// can be assigned nowhere else. Every other reference property starts null, and every number
	/// and flag starts at zero or false.
	/// </summary>
	[MethodImpl(MethodImplOptions.NoInlining)]
	public AirMirrorInfo(AirDevice dev)
	{
		this.device = dev;
		this.Send = new Queue<byte[]>();
	}

	public bool IsRearCamera
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsCameraDestroy
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsCameraOpen
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsSwitchingCamera
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int IgnoreCameraDestroy
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsFlashOn
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool CanSwichCamera
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool CanFlashOn
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsSwitchingDefination
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Kept apart from Definition, although both are ScreenshotDefinition; writing one leaves the
	/// other unchanged.
	/// </summary>
	public ScreenshotDefinition CameraQuality
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsFromADB
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsVncAlive
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool IsManualStopped
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasRecvWebsocketData
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public AirListeningState ListeningState
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool CanSkipMouseEvent
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int RawRotation
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Written by MirrorIntentAudio with the requested value before that method sends its request.
	/// </summary>
	public bool ListeningEnable
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Written by MirrorIntentMicrophone the same way, before its request is sent.
	/// </summary>
	public bool MicrophoneEnable
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MicrophoneEnableMessage
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasFirstSyncMicrophone
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasFirstSyncSpeaker
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasOverwriteSyncMicrophone
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasOverwriteSyncSpeaker
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public uint Volumn
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public int WebRTCPort
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Stored apart from WebRTCAESKey; this class converts neither into the other, so setting one
	/// leaves the other as it was.
	/// </summary>
	public string WebRTCAESKeyString
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public byte[] WebRTCAESKey
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public bool HasRegMQTT
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTAddress
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTClientID
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTUserName
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTPassword
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTSourceClientID
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTSourceUserName
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string MQTTSourcePassword
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string TurnUserName
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public string TurnPassword
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Null until assigned, like Receive.
	/// </summary>
	public List<string> TurnURIs
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	public JsonObject WebRTCUrl
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}

	/// <summary>
	/// Separate from HaveImage and HaveFullImage; each of these flags changes only when it is set
	/// directly.
	/// </summary>
	public bool HasImage
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get;
		[MethodImpl(MethodImplOptions.NoInlining)]
		set;
	}
	/// <summary>Whether the phone's accessibility service (for gestures) is on, and the gesture request and mode sent to it.</summary>
	public bool AccessibilityEnable { get; set; }
	public int GestureRequest { get; set; }
	public int GestureMode { get; set; }

	/// <summary>Pauses the phone's screen stream.</summary>
	public bool MirrorIntentPause()
	{
		// Returns SendIntent's result: true only when AirSocket.Instance exists and the phone
		// answered with a non-empty string.
		return SendIntent(AirSocket.URL_PAUSE_WEB_AIRMIRROR);
	}

	/// <summary>Resumes the phone's screen stream.</summary>
	public bool MirrorIntentResume()
	{
		// Uses the same check as the pause request. Pause and resume share no state in this class,
		// so a resume sent without a prior pause still goes to the phone.
		return SendIntent(AirSocket.URL_RESUME_WEB_AIRMIRROR);
	}

	/// <summary>Turns the phone's sound in the stream on or off.</summary>
	public bool MirrorIntentAudio(bool blnEnable)
	{
		// The flag is stored before the request and kept even when SendIntent returns false, so it
		// holds the requested state, not a confirmed one.
		ListeningEnable = blnEnable;
		// The bool becomes a 0 or 1 query value: MirrorIntentAudio(true) requests
		// /sdctl/airmirror/audio/?enable=1, and false requests the same path ending in enable=0.
		return SendIntent("/sdctl/airmirror/audio/?enable=" + (blnEnable ? 1 : 0));
	}

	/// <summary>Turns this PC's microphone to the phone on or off.</summary>
	public bool MirrorIntentMicrophone(bool blnEnable)
	{
		// As in MirrorIntentAudio, the requested state is kept whatever the reply.
		MicrophoneEnable = blnEnable;
		// Uses the same 0/1 encoding on the microphone path: false gives
		// /sdctl/airmirror/microphone/?enable=0.
		return SendIntent("/sdctl/airmirror/microphone/?enable=" + (blnEnable ? 1 : 0));
	}

	/// <summary>
	/// The checks run left to right and stop at the first false. An empty or null path fails
	/// without contacting anything, and a missing AirSocket.Instance fails next. Otherwise the
	/// answer is whether GetDataFromPhone returned a non-empty string, so null and empty replies
	/// both count as failure. Exceptions thrown by GetDataFromPhone are not caught here and reach
	/// the caller.
	/// </summary>
	private bool SendIntent(string strUrl)
	{
		return !string.IsNullOrEmpty(strUrl) && AirSocket.Instance != null && !string.IsNullOrEmpty(AirSocket.Instance.GetDataFromPhone(this.device, strUrl));
	}
}
