/*
 * Wraps a native WebRTC library behind static methods and routes its callbacks back to
 * per-connection client objects. The static constructor prepares shared state, keeps the callback
 * delegates in fields and initializes the native library once. Callers then create a peer
 * connection, register the media callbacks, pass remote SDP and ICE candidates, start it, and send
 * control messages. Every control message is a JSON object sent through the single LiveInterface
 * entry point and told apart by its MsgType value. Each native callback looks up its peer name in
 * the shared clients registry under lockObj and hands text, bitmaps or data-channel bytes to the
 * matching client. openedPeers records the connections created successfully, so Stop only tears
 * down names it knows.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.Remoting.Channels;
using System.Threading;
using quameVik.CoreFoundation;
using System.Runtime.CompilerServices;

namespace quameVik.Android
{
	public class MyRTC
	{
		/// <summary>
		/// Callback signature for text messages; with CharSet.Ansi, peer_name and message are
		/// marshaled from native ANSI strings on each call.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Ansi)]
		private delegate void MsgCallback(string peer_name, string message);

		/// <summary>
		/// Receives data-channel bytes as a native pointer and a byte count, which OnRecvRawData
		/// copies out.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Ansi)]
		private delegate void RawDataCallback(string peer_name, IntPtr hArgbData, int sizeData);

		/// <summary>
		/// Receives a decoded frame as 32-bit ARGB pixels plus its frame type, id and size;
		/// OnVideoFrame turns it into a bitmap for the client.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Ansi)]
		private delegate void VideoFrameCallback(string peer_name, int type, int id, IntPtr hArgbData, int sizeData, int width, int height);

		/// <summary>
		/// Shared by both the sporadic and the I-frame image callbacks; rotation is passed through
		/// to the client unchanged.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.StdCall, CharSet = CharSet.Ansi)]
		private delegate void ImageCallback(string peer_name, IntPtr hArgbData, int sizeData, int imgWidth, int imgHeight, int rotation);

		/// <summary>
		/// Takes the whole JSON settings document built by InitDll and returns whether the library
		/// accepted it.
		/// </summary>
		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_Init", SetLastError = true)]
		private static extern bool NativeInit(string text);

		/// <summary>
		/// Registers the message callback for one peer name at creation time; CeratePeerConnection
		/// always passes the static msgCallback field.
		/// </summary>
		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_CeratePeerConnection", SetLastError = true)]
		private static extern bool NativeCreatePeerConnection(string peer_name, MsgCallback callBack2, string jsonParams);

		/// <summary>
		/// The native parameter order is sporadic image, I-frame image, video frame and raw data,
		/// which SetMediaCallBack follows.
		/// </summary>
		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_SetMediaCallBack", SetLastError = true)]
		private static extern bool NativeSetMediaCallBack(string peer_name, ImageCallback callBack3, ImageCallback callBack7, VideoFrameCallback callBack4, RawDataCallback callBack1);

		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_Start", SetLastError = true)]
		private static extern bool NativeStart(string peer_name);

		/// <summary>
		/// type carries the RTCSdpType member name as text, produced by ToString in SetRemoteSdp.
		/// </summary>
		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_RemoteSdpProcess", SetLastError = true)]
		private static extern bool NativeRemoteSdpProcess(string peer_name, string type, string sdp);

		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_AddIceCandidate", SetLastError = true)]
		private static extern bool NativeAddIceCandidate(string peer_name, string ice);

		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_Stop", SetLastError = true)]
		private static extern void NativeStop(string peer_name);

		/// <summary>
		/// The native side reads len bytes at data during the call, so SendData keeps the array
		/// pinned until the call returns.
		/// </summary>
		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_DataChannelSend", SetLastError = true)]
		private static extern bool NativeDataChannelSend(string peer_name, IntPtr data, int len);

		/// <summary>
		/// The one entry point for every runtime control message; the JSON's MsgType field selects
		/// the operation.
		/// </summary>
		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_LiveInterface", SetLastError = true)]
		private static extern bool NativeLiveInterface(string peer_name, string msg);

		[DllImport("libWebRTC.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "AirWebrtc_Exit", SetLastError = true)]
		private static extern bool NativeExit();

		[DllImport("../Resources/Dlls/libComponentsUtil.dylib", CallingConvention = CallingConvention.Cdecl, EntryPoint = "postCommandAltEsc", SetLastError = true)]
		public static extern void PostCommandAltEsc();

		/// <summary>
		/// The callback delegates are kept in static fields so they stay reachable for as long as
		/// native code holds their function pointers; a collected delegate would leave the native
		/// side calling freed code.
		/// </summary>
		private static MsgCallback msgCallback;

		private static ImageCallback sporadicImageCallback;

		private static ImageCallback iFrameImageCallback;

		private static VideoFrameCallback videoFrameCallback;

		private static RawDataCallback rawDataCallback;

		/// <summary>
		/// Peer names whose native connection was created successfully; Stop checks this list
		/// before calling the native stop.
		/// </summary>
		private static List<string> openedPeers;

		/// <summary>
		/// Set once in the static constructor; it stays an empty string if reading
		/// Folder.ScreenShotFolder throws.
		/// </summary>
		public static string ScreenshotFolder
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return screenshotFolder;
			}
		}

		/// <summary>
		/// Held by both GetClient overloads around each read and change of clients, so a check and
		/// the insert or remove that follows it act as one step.
		/// </summary>
		private static object lockObj;

		/// <summary>
		/// Registry of live clients keyed by peer name; both GetClient overloads share it, so an
		/// MqttRTCClient is also found by the string-keyed lookups the native callbacks use.
		/// </summary>
		private static Dictionary<string, RTCClient> clients;

		private static string screenshotFolder;

		private static Version dllVersion;

		/// <summary>
		/// Starts as a built-in default and is replaced by the file version of libWebRTC.dll when
		/// that file exists in the application folder.
		/// </summary>
		public static Version DllVersion
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return dllVersion;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			private set
			{
				dllVersion = value;
			}
		}

		/// <summary>
		/// Copies count raw bytes with the C runtime memcpy; here it fills locked bitmap pixel
		/// buffers, so count must fit in both the source and the destination.
		/// </summary>
		[DllImport("msvcrt.dll", CallingConvention = CallingConvention.Cdecl, EntryPoint = "memcpy")]
		public static extern void MemCopy(IntPtr dest, IntPtr src, int count);

		/// <summary>
		/// The collections are assigned before the try, so the client registry works even when
		/// native initialization fails. Any exception inside the try is logged and swallowed, so
		/// the type still finishes initializing. If InitDll throws, DllVersion is never assigned
		/// and stays null. InitDll's boolean result is not used here.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		static MyRTC()
		{
			openedPeers = new List<string>();
			lockObj = new object();
			clients = new Dictionary<string, RTCClient>();
			screenshotFolder = string.Empty;
			try
			{
				screenshotFolder = Folder.ScreenShotFolder;
				msgCallback = OnMsgCallback;
				sporadicImageCallback = OnSporadicImage;
				iFrameImageCallback = OnIFrameImage;
				videoFrameCallback = OnVideoFrame;
				rawDataCallback = OnRecvRawData;
				InitDll();
				DllVersion = new Version("1.12.0.226");
				string text = Path.Combine(Folder.AppFolder, "libWebRTC.dll");
				if (File.Exists(text))
				{
					DllVersion = Common.GetFileVersion(text);
					// Logs the DLL path, its four-part version and its size in bytes.
					MyLog.Log(string.Format("version(libWebRTC.dll): {1}(size: {2})\r\npath: {0}", text, DllVersion.ToString(4), new FileInfo(text).Length), "", true);
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex, "初始化");
			}
		}

		/// <summary>
		/// Tags a message with its peer name before sending it to MyLog. With a non-empty
		/// peer_name, message must not be null, because Contains is called on it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void WriteLog(string peer_name, string message, bool showInRichTextBox = true, bool showTimeEnable = false, string prefix = "")
		{
			// Skips the tag when the message already contains the name, so messages that embed the
			// peer name are not tagged twice; peer "A" with "x" becomes "[A]---x".
			if (!string.IsNullOrEmpty(peer_name) && !message.Contains(peer_name))
			{
				message = string.Format("[{0}]---{1}", peer_name, message);
			}
			MyLog.Log(message, "", showTimeEnable, Color.Black, prefix);
		}

		/// <summary>
		/// Builds the registry key targetID_feature_mode_device from enum names; for example
		/// targetID "T1" with mode ScreenShare gives
		/// "T1_&lt;feature&gt;_ScreenShare_&lt;device&gt;". The same arguments always give the same
		/// key unless newName is set.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string GetPeerName(MqttDeviceType deviceType, MqttFeatureType featureType, RTCMode mode, string targetID, string clientID, bool newName = false)
		{
			string text = string.Format("{0}_{1}_{2}_{3}", new object[] {
				targetID,
				featureType.ToString(),
				mode.ToString(),
				deviceType.ToString()
			});
			if (newName)
			{
				// Appends the first 6 of the 32 hex digits of a new GUID, so every call gives a
				// different name that never matches the base key used by the MQTT GetClient
				// overload.
				text = string.Format("{0}_{1}", text, Guid.NewGuid().ToString("N").Substring(0, 6));
			}
			return text;
		}

		/// <summary>
		/// Returns the one client for these parameters and creates and registers it on first use.
		/// The lookup always uses the base name without a suffix.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static MqttRTCClient GetClient(MqttDeviceType deviceType, MqttFeatureType featureType, RTCMode mode, string targetID, string clientID)
		{
			MqttRTCClient result = null;
			object obj = lockObj;
			lock (obj)
			{
				string peerName = GetPeerName(deviceType, featureType, mode, targetID, clientID, false);
				if (clients.ContainsKey(peerName))
				{
					// The cast throws InvalidCastException if a plain RTCClient was registered
					// earlier under the same name through the string overload.
					result = (MqttRTCClient)clients[peerName];
				}
				else
				{
					result = new MqttRTCClient(mode, peerName)
					{
						DeviceType = deviceType,
						FeatureType = featureType,
						TargetID = targetID,
						ClientID = clientID
					};
					clients[peerName] = result;
				}
			}
			return result;
		}

		/// <summary>
		/// Has three modes: remove (isRemove), plain lookup, and lookup-or-create (isNewWhenNull).
		/// An existing entry always wins over the client passed in. When nothing is found and
		/// creation is off, it returns the passed client unchanged, which is null for the native
		/// callbacks, so callbacks never create clients. In remove mode it returns the client
		/// argument. A null peerName outside remove mode makes ContainsKey throw; the exception is
		/// caught and logged, and client is returned.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static RTCClient GetClient(string peerName, RTCClient client = null, bool isRemove = false, bool isNewWhenNull = true)
		{
			object obj = lockObj;
			lock (obj)
			{
				try
				{
					if (isRemove)
					{
						// Removal by name comes first; the reference search below runs only when
						// the name is empty or not a key.
						if (!string.IsNullOrEmpty(peerName) && clients.ContainsKey(peerName))
						{
							clients.Remove(peerName);
						}
						else if (client != null)
						{
							foreach (KeyValuePair<string, RTCClient> keyValuePair in clients)
							{
								if (keyValuePair.Value == client)
								{
									clients.Remove(keyValuePair.Key);
									// Breaking right after Remove matters, because continuing to
									// enumerate a Dictionary after changing it throws
									// InvalidOperationException.
									break;
								}
							}
						}
					}
					else if (clients.ContainsKey(peerName))
					{
						client = clients[peerName];
					}
					else if (isNewWhenNull)
					{
						// When the caller passes its own client, that instance is registered under
						// peerName instead of a new RTCClient.
						if (client == null)
						{
							client = new RTCClient(peerName);
						}
						clients[peerName] = client;
					}
				}
				catch (Exception ex)
				{
					Common.LogException(ex, "");
				}
			}
			return client;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void RemoveClient(string peerName)
		{
			GetClient(peerName, null, true, true);
		}

		/// <summary>
		/// Passes both the name and the instance, so a client stored under a different key is still
		/// found by reference. A null client throws NullReferenceException when PeerName is read.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void RemoveClient(RTCClient client)
		{
			GetClient(client.PeerName, client, true, true);
		}

		/// <summary>
		/// Handles native text messages. Only an already registered client receives them, through
		/// StartCallback. Exceptions are caught so none propagate back into the native caller, and
		/// the finally block writes an end marker in every case.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnMsgCallback(string peer_name, string message)
		{
			string text = message;
			try
			{
				// Any message containing this marker is logged as only the marker, but the full
				// original message is still passed to StartCallback.
				if (message.Contains("i OnMsgCallback:"))
				{
					text = "i OnMsgCallback:";
				}
				MyRTC.WriteLog(peer_name, string.Format("dll_H263_OnCallBack ==> msg = {0}", text), true, false, "----");
				if (!string.IsNullOrEmpty(peer_name))
				{
					RTCClient client = GetClient(peer_name, null, false, false);
					if (client != null)
					{
						client.StartCallback(message);
					}
				}
			}
			catch (Exception ex)
			{
				MyRTC.WriteLog(peer_name, string.Format("dll_H263_OnCallBack 异常 ==> msg = {0}", text), true, false, "----");
				Common.LogException(ex, "OnMsgCallback");
			}
			finally
			{
				MyRTC.WriteLog(peer_name, string.Format("dll_H263_OnCallBack 结束 ==> msg = {0}", text), true, false, "----");
			}
		}

		/// <summary>
		/// Builds a 32bpp ARGB bitmap from a native frame and passes it, with the frame id, to the
		/// client's OnHandleScreenshot. The bitmap is not disposed here.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnVideoFrame(string peer_name, int type, int id, IntPtr argbData, int sizeData, int width, int height)
		{
			try
			{
				MyRTC.WriteLog(peer_name, string.Format("dll_H263_OnVideoFrameCallBack ==> type = {0}, id = {1}, byteSize = {2}, width = {3}, height = {4}", new object[] { type, id, sizeData, width, height }), true, false, "");
				if (!string.IsNullOrEmpty(peer_name))
				{
					RTCClient client = GetClient(peer_name, null, false, false);
					// The size check uses a long product, so large dimensions cannot overflow the
					// comparison; a 1920x1080 frame needs at least 8,294,400 bytes.
					if (client != null && argbData != IntPtr.Zero && width > 0 && height > 0 && sizeData >= 4L * width * height)
					{
						PixelFormat pixelFormat = PixelFormat.Format32bppArgb;
						Bitmap bitmap = new Bitmap(width, height, pixelFormat);
						BitmapData bitmapData = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.ReadWrite, pixelFormat);
						// For 32bpp the row stride is 4*width bytes with no padding, so one
						// contiguous copy of 4*width*height bytes fills the whole bitmap.
						MyRTC.MemCopy(bitmapData.Scan0, argbData, 4 * width * height);
						bitmap.UnlockBits(bitmapData);
						client.OnHandleScreenshot(id, bitmap);
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex, "OnVideoFrame");
			}
		}

		/// <summary>
		/// Copies incoming data-channel bytes into a managed array, logs them as hex and passes the
		/// array to the registered client's OnHandleDataChannel. With an empty peer name or size
		/// &lt;= 0 nothing is copied, but the finally block still logs, with an empty text.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnRecvRawData(string peer_name, IntPtr data, int size)
		{
			string text = string.Empty;
			try
			{
				if (!string.IsNullOrEmpty(peer_name) && size > 0)
				{
					byte[] array = new byte[size];
					// The client works on this managed copy rather than on the native pointer.
					Marshal.Copy(data, array, 0, size);
					text = Common.ToHexString(array);
					MyRTC.WriteLog(peer_name, string.Format("dll_H263_OnRecvByteBufferCallBack ==> msg = {0}", text), true, false, "----");
					if (!string.IsNullOrEmpty(peer_name))
					{
						RTCClient client = GetClient(peer_name, null, false, false);
						if (client != null)
						{
							client.OnHandleDataChannel(array);
						}
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex, "OnRecvRawdataCallBack");
			}
			finally
			{
				MyRTC.WriteLog(peer_name, string.Format("dll_H263_OnRecvByteBufferCallBack 结束 ==> msg = {0}", text), true, false, "----");
			}
		}

		/// <summary>
		/// Both image entry points forward to OnImageCallBack and differ only in the sporadic flag,
		/// which is true here.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnSporadicImage(string peer_name, IntPtr argbData, int sizeData, int imgWidth, int imgHeight, int rotation)
		{
			try
			{
				MyRTC.OnImageCallBack(peer_name, argbData, sizeData, imgWidth, imgHeight, rotation, true);
			}
			catch (Exception ex)
			{
				Common.LogException(ex, "OnSporadicCB");
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnIFrameImage(string peer_name, IntPtr argbData, int sizeData, int imgWidth, int imgHeight, int rotation)
		{
			try
			{
				MyRTC.OnImageCallBack(peer_name, argbData, sizeData, imgWidth, imgHeight, rotation, false);
			}
			catch (Exception ex)
			{
				Common.LogException(ex, "OnIFrameCB");
			}
		}

		/// <summary>
		/// Validates the buffer, then requires a registered client with IsStarted set. Sporadic
		/// images are dropped for ScreenViewer clients. Any other image becomes a 32bpp ARGB bitmap
		/// handed to SetImage. Every failure path logs and returns without throwing.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void OnImageCallBack(string peer_name, IntPtr argbData, int sizeData, int imgWidth, int imgHeight, int rotation, bool sporadic = false)
		{
			try
			{
				// Rejects null pointers, dimensions that are zero or negative, and buffers smaller
				// than 4 bytes per pixel; for example 100x50 requires sizeData >= 20,000.
				if (argbData == IntPtr.Zero || sizeData <= 0 || imgWidth <= 0 || imgHeight <= 0 || sizeData < 4L * imgWidth * imgHeight)
				{
					MyRTC.WriteLog(peer_name, string.Format("OnImageCallBack wrong params => argbData = {0}, sizeData = {1}, imgWidth = {2}, imgHeight = {3}, rotation = {4}, sporadic = {5}", new object[] {
						argbData.ToString(),
						sizeData,
						imgWidth,
						imgHeight,
						rotation,
						sporadic
					}), false, false, "");
				}
				else
				{
					RTCClient client = GetClient(peer_name, null, false, false);
					if (client == null || !client.IsStarted)
					{
						MyRTC.WriteLog(peer_name, string.Format("OnImageCallBack 终止，原因：client不存在或未启动  =>  imgWidth = {0}, imgHeight = {1}, rotation = {2}, sporadic = {3}", new object[] { sizeData, imgWidth, imgHeight, rotation, sporadic }), false, false, "");
					}
					else if (sporadic && client.Mode == RTCMode.ScreenViewer)
					{
						MyRTC.WriteLog(peer_name, string.Format("OnImageCallBack 跳过手动刷新消息 =>  imgWidth = {0}, imgHeight = {1}, rotation = {2}, sporadic = {3}", new object[] { sizeData, imgWidth, imgHeight, rotation, sporadic }), false, false, "");
					}
					else
					{
						PixelFormat pixelFormat = PixelFormat.Format32bppArgb;
						Bitmap bitmap = new Bitmap(imgWidth, imgHeight, pixelFormat);
						BitmapData bitmapData = bitmap.LockBits(new Rectangle(0, 0, imgWidth, imgHeight), ImageLockMode.ReadWrite, pixelFormat);
						MyRTC.MemCopy(bitmapData.Scan0, argbData, 4 * imgWidth * imgHeight);
						bitmap.UnlockBits(bitmapData);
						// Rotate is assigned after SetImage, so during SetImage the client still
						// holds the previous rotation; the property is written only when the value
						// changes.
						client.SetImage(bitmap, rotation);
						if (client.Rotate != rotation)
						{
							client.Rotate = rotation;
						}
					}
				}
			}
			catch (Exception ex)
			{
				MyRTC.WriteLog(peer_name, string.Format("OnImageCallBack [catch Exception]后 => argbData = {0}, sizeData = {1}, imgWidth = {2}, imgHeight = {3}, rotation = {4}, sporadic = {5}, e = {6}", new object[] { argbData.ToString(), sizeData, imgWidth, imgHeight, rotation, sporadic, ex.ToString() }), true, false, "");
			}
		}

		/// <summary>
		/// Builds a settings document with a signaling block (loadType 1) and a media block
		/// (loadType 5) and passes it to NativeInit. If that fails, it retries once with a renamed
		/// signaling block.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool InitDll()
		{
			bool result = false;
			// This name for the signaling block ends in a space, unlike the media block's name,
			// and the retry suffix is appended to it.
			string text = (!string.IsNullOrEmpty(MyLog.LogPrefix)) ? string.Format("WebRTC dll ({0}) ", MyLog.LogPrefix) : "WebRTC dll ";
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"syncable",
					true
				},
				{
					"minPort",
					0
				},
				{
					"dllName",
					text
				},
				{
					"loadType",
					1
				}
			};
			Dictionary<object, object> value2 = new Dictionary<object, object>
			{
				{
					"syncable",
					true
				},
				{
					"minPort",
					0
				},
				{
					"dllName",
					(!string.IsNullOrEmpty(MyLog.LogPrefix)) ? string.Format("WebRTC dll ({0})", MyLog.LogPrefix) : "WebRTC dll"
				},
				{
					"loadType",
					5
				}
			};
			// value and value2 are nested by reference, so changes made to value after this point
			// are included when value3 is serialized again.
			Dictionary<object, object> value3 = new Dictionary<object, object>
			{
				{
					"singaling",
					value
				},
				{
					"media",
					value2
				},
				{
					"enableCryptor",
					true
				},
				{
					"Security_Key",
					Folder.LogFolder
				}
			};
			string text2 = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value3, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog("", string.Format("AirWebrtc_Init ==> jsonParams = {0}", text2), true, false, "");
			result = MyRTC.NativeInit(text2);
			if (!result)
			{
				// Gives the signaling block a new name with a time-of-day suffix before the single
				// retry; for example "WebRTC dll " becomes "WebRTC dll _143005".
				value["dllName"] = text + "_" + DateTime.Now.ToString("HHmmss");
				text2 = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value3, quameVik.CoreFoundation.StringEscapeType.Default, true);
				result = MyRTC.NativeInit(text2);
			}
			MyRTC.WriteLog("", string.Format("AirWebrtc_Init => ret = {0}", result), result, false, "");
			return result;
		}

		/// <summary>
		/// Records the peer name in openedPeers only when native creation succeeds. Calling it
		/// twice with the same name adds the name twice, and each Stop removes only one occurrence.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CeratePeerConnection(string peer_name, string jsonParams)
		{
			bool flag = false;
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_CeratePeerConnection => jsonParams = {0}", jsonParams), true, false, "");
			flag = MyRTC.NativeCreatePeerConnection(peer_name, msgCallback, jsonParams);
			if (flag)
			{
				openedPeers.Add(peer_name);
			}
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_CeratePeerConnection => ret = {0}", flag), flag, false, "");
			return flag;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SetMediaCallBack(string peer_name)
		{
			bool flag = false;
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_SetMediaCallBack", new object[0]), true, false, "");
			// Registers the four delegates that the static constructor stored, so they remain
			// referenced for as long as the native side uses them.
			flag = MyRTC.NativeSetMediaCallBack(peer_name, MyRTC.sporadicImageCallback, MyRTC.iFrameImageCallback, MyRTC.videoFrameCallback, MyRTC.rawDataCallback);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_SetMediaCallBack => ret = {0}", flag), flag, false, "");
			return flag;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SetRemoteSdp(string peer_name, RTCSdpType typeSdp, string sdp)
		{
			bool flag = false;
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_RemoteSdpProcess ==> typeSdp = {0}, sdp = {1}", typeSdp, sdp), true, false, "");
			flag = MyRTC.NativeRemoteSdpProcess(peer_name, typeSdp.ToString(), sdp);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_RemoteSdpProcess => ret = {0}", flag), flag, false, "");
			return flag;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool AddIceCandidate(string peer_name, string ice)
		{
			bool flag = false;
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_AddIceCandidate ==> candidate = {0}", ice), true, false, "");
			flag = MyRTC.NativeAddIceCandidate(peer_name, ice);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_AddIceCandidate => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Starts the native connection for this peer name and returns the native result.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool Start(string peer_name)
		{
			bool flag = false;
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_Start => ", ""), true, false, "");
			flag = MyRTC.NativeStart(peer_name);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_Start => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Removes the name right away, so a second Stop for the same name logs a not-found error
		/// instead of stopping twice. The native stop runs on a background thread through
		/// ThreadMgr, so the caller does not wait for it, and the final log line can appear before
		/// NativeStop finishes.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Stop(string peer_name)
		{
			WriteLog(peer_name, string.Format("dllWebRTC_Close peer_name = {0}", peer_name), true, false, "");
			if (openedPeers.Contains(peer_name))
			{
				openedPeers.Remove(peer_name);
				ThreadMgr.Start(delegate()
				{
					MyRTC.WriteLog(peer_name, string.Format("dllWebRTC_Close Start ==> peer_name = {0}", peer_name), true, false, "");
					MyRTC.NativeStop(peer_name);
					MyRTC.WriteLog(peer_name, string.Format("dllWebRTC_Close End", new object[0]), true, false, "");
				}, "", true, ApartmentState.Unknown, -1);
			}
			else
			{
				// Unknown names are only logged; no native call is made.
				Common.LogException(string.Format("{0}_不存在，未关闭，请检查参数", peer_name), "");
			}
			MyRTC.WriteLog(peer_name, "dllWebRTC_Close 结束 ", true, false, "");
		}

		/// <summary>
		/// Shuts down the native library as a whole rather than one peer; the boolean it returns is
		/// ignored.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Exit()
		{
			MyRTC.WriteLog("", string.Format("dllWebRTC_Exit ['EXIT'] SO FAST", new object[0]), true, false, "");
			MyRTC.NativeExit();
			MyRTC.WriteLog("", "dllWebRTC_Exit ['EXIT'] SO FAST 完成", true, false, "");
		}

		/// <summary>
		/// Calls StopRTC on each registered client; the registry entries themselves are not removed
		/// here.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DisposeAll()
		{
			string text = "tong_ffmpeg";
			MyRTC.WriteLog(text, string.Format("RTCClient.DisposeAll", new object[0]), true, false, "");
			foreach (RTCClient rtcclient in clients.Values)
			{
				rtcclient.StopRTC();
			}
			MyRTC.WriteLog(text, "RTCClient.DisposeAll Over", true, false, "");
		}

		/// <summary>
		/// Sends MsgType 0 with showMouse, screenId and a nested livingPreference object holding
		/// width, height, frameRate and the quality enum as an integer. The result is only whether
		/// the native call accepted the message.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SetOptions(string peer_name, long screenID, int fps, int screenWidth, int screenHeight, RTCQuality quality, bool showMouse = true)
		{
			bool flag = true;
			Dictionary<object, object> dictionary = new Dictionary<object, object>();
			dictionary.Add("width", screenWidth);
			dictionary.Add("height", screenHeight);
			dictionary.Add("frameRate", fps);
			dictionary.Add("quality", (int)quality);
			Dictionary<object, object> dictionary2 = new Dictionary<object, object>();
			dictionary2.Add("showMouse", showMouse);
			dictionary2.Add("screenId", screenID);
			dictionary2.Add("livingPreference", dictionary);
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					0
				},
				{
					"connectionState",
					dictionary2
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgPrefIceterface ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgPrefIceterface => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 4 with the caller's dictionary used as-is as connectionState, so the
		/// caller must supply keys the native side understands.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SetLivingState(string peer_name, Dictionary<object, object> dictParams)
		{
			bool flag = true;
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					4
				},
				{
					"connectionState",
					dictParams
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgLivingStateChangeForWebRTC ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgLivingStateChangeForWebRTC => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 5 with only the showMouse flag.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SetMouseState(string peer_name, bool MouseEnabled)
		{
			bool flag = true;
			Dictionary<object, object> dictionary = new Dictionary<object, object>();
			dictionary.Add("showMouse", MouseEnabled);
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					5
				},
				{
					"connectionState",
					dictionary
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgShowMouseChangeForWebRTC ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgShowMouseChangeForWebRTC => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 6 with the camera index and its enabled flag; the boolean returned reports
		/// only whether the native call succeeded, not any camera state.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetCameraState(string peer_name, int CameraIndex, bool CameraEnabled)
		{
			bool flag = true;
			Dictionary<object, object> dictionary = new Dictionary<object, object>();
			dictionary.Add("idxCamera", CameraIndex);
			dictionary.Add("isCameraEnabled", CameraEnabled);
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					6
				},
				{
					"connectionState",
					dictionary
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgEnableCameraForWebRTC ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgEnableCameraForWebRTC => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 7 with a fixed label and the retransmission limits, with defaults of 2000,
		/// 5 and 0, plus openWay as an integer.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SetDataChannelState(string peer_name, RTCOpenWay openWay, int MaxRetransmitTime = 2000, int MaxRetransmits = 5, int RetransmitsMode = 0)
		{
			bool flag = true;
			Dictionary<object, object> dictionary = new Dictionary<object, object>();
			dictionary.Add("label", "DOING");
			dictionary.Add("maxRetransmitTime", MaxRetransmitTime);
			dictionary.Add("maxRetransmits", MaxRetransmits);
			dictionary.Add("retransmitsMode", RetransmitsMode);
			dictionary.Add("openWay", (int)openWay);
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					7
				},
				{
					"connectionState",
					dictionary
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgDataChannelChangeForWebRTC ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgDataChannelChangeForWebRTC => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 8 with an empty connectionState object.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetCodecDetail(string peer_name, bool isGet = true)
		{
			bool flag = true;
			Dictionary<object, object> dictionary = new Dictionary<object, object>();
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					8
				},
				{
					"connectionState",
					dictionary
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgGetCodeInfoForWebRTC ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgGetCodeInfoForWebRTC => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Translates a control type, mode, pause flag and local flag into an operate code and a
		/// numeric state, then sends them as MsgType 1. For example, Video with isPause true,
		/// ScreenViewer mode and isLocal false gives Live_Pausing with state 5.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool ChangeState(string peer_name, RTCMode mode, RTCControlType controlType, bool isPause, bool isLocal = false)
		{
			bool flag = false;
			int num = 0;
			// For a control type none of the cases match, these defaults are sent: Live_Starting
			// with state 0.
			RTCControlOperate rtccontrolOperate = RTCControlOperate.Live_Starting;
			switch (controlType)
			{
			case RTCControlType.All:
				rtccontrolOperate = ((!isPause) ? RTCControlOperate.All_Starting : RTCControlOperate.All_Pausing);
				// Only ScreenShare (1) and ScreenViewer (2) set a state here; any other mode
				// leaves state at 0.
				switch (mode)
				{
				case RTCMode.ScreenShare:
					num = 1;
					break;
				case RTCMode.ScreenViewer:
					num = 2;
					break;
				}
				break;
			case RTCControlType.Video:
				rtccontrolOperate = ((!isPause) ? RTCControlOperate.Live_Starting : RTCControlOperate.Live_Pausing);
				// A local video change always uses state 3, whatever the mode; otherwise
				// ScreenShare gives 3 and ScreenViewer gives 5.
				if (isLocal)
				{
					num = 3;
				}
				else
				{
					switch (mode)
					{
					case RTCMode.ScreenShare:
						num = 3;
						break;
					case RTCMode.ScreenViewer:
						num = 5;
						break;
					}
				}
				break;
			// Audio ignores the mode: a local change gives state 4 and a remote one gives 6.
			case RTCControlType.Audio:
				rtccontrolOperate = ((!isPause) ? RTCControlOperate.AudioState_Starting : RTCControlOperate.AudioState_Pausing);
				if (isLocal)
				{
					num = 4;
				}
				else
				{
					num = 6;
				}
				break;
			}
			Dictionary<object, object> dictionary = new Dictionary<object, object>();
			dictionary.Add("operate", (int)rtccontrolOperate);
			dictionary.Add("state", num);
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					1
				},
				{
					"connectionState",
					dictionary
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgChangeState ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgChangeState => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 2. A negative screenIndex asks without an index (getInfoByIndex 0 and no
		/// idx key). Zero or more sets getInfoByIndex to 1 and adds idx. getScreenList is always 0.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetScreenInfo(string peer_name, int screenIndex = -1)
		{
			bool flag = false;
			Dictionary<object, object> dictionary = new Dictionary<object, object>
			{
				{
					"getInfoByIndex",
					(screenIndex < 0) ? 0 : 1
				},
				{
					"getScreenList",
					0
				}
			};
			if (screenIndex >= 0)
			{
				dictionary.Add("idx", screenIndex);
			}
			Dictionary<object, object> value2 = new Dictionary<object, object>
			{
				{
					"MsgType",
					2
				},
				{
					"connectionState",
					dictionary
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value2, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgGetScreenName ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgGetScreenName => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 3 with a null connectionState.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool GetRtcState(string peer_name)
		{
			bool flag = false;
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					3
				},
				{
					"connectionState",
					null
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgGetWebrtcState ==> msg = {0}", text), true, false, "----");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_LiveInterface MsgGetWebrtcState => ret = {0}", flag), true, false, "----");
			return flag;
		}

		/// <summary>
		/// Sends MsgType 9 with a null connectionState through the same LiveInterface entry point,
		/// even though its log lines use a different name.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool ResetShareMemory(string peer_name)
		{
			bool flag = false;
			Dictionary<object, object> value = new Dictionary<object, object>
			{
				{
					"MsgType",
					9
				},
				{
					"connectionState",
					null
				}
			};
			string text = quameVik.CoreFoundation.MyJson.SerializeToJsonStringAsFormat(value, quameVik.CoreFoundation.StringEscapeType.Default, true);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_ResetShareMemory ==> msg = {0}", text), true, false, "");
			flag = MyRTC.NativeLiveInterface(peer_name, text);
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_ResetShareMemory => ret = {0}", flag), flag, false, "");
			return flag;
		}

		/// <summary>
		/// Sends raw bytes over the peer's data channel and logs them as hex first.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool SendData(string peer_name, byte[] arrData, bool showInRichTextBox = true)
		{
			bool flag = false;
			// Pinning keeps the array from being moved by the garbage collector while native code
			// reads through the raw pointer.
			GCHandle handle = GCHandle.Alloc(arrData, GCHandleType.Pinned);
			try
			{
				IntPtr intPtr = Marshal.UnsafeAddrOfPinnedArrayElement<byte>(arrData, 0);
				MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_DataChannelSend ==> data = {0}", Common.ToHexString(arrData)), true, false, "----");
				flag = MyRTC.NativeDataChannelSend(peer_name, intPtr, arrData.Length);
			}
			finally
			{
				// The handle is freed in finally, so the array is unpinned even if the native call
				// throws.
				handle.Free();
			}
			MyRTC.WriteLog(peer_name, string.Format("AirWebrtc_DataChannelSend => ret = {0}", flag), flag, showInRichTextBox, "----");
			return flag;
		}
	}
}
