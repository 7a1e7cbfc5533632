/*
 * Starts and watches a screen-viewing session with a remote device. StartWebRTCVNC resets the
 * device's mirror state and, in the business build, has the request approved first. It then starts
 * either the socket-based session or the shared WebRTC client, giving it MQTT, TURN and key
 * settings before calling StartView. Device events reach AirDevice_Pair_AirDeviceLogEvent, which
 * moves onto the UI thread and turns them into colored log lines, a saved share-code history entry
 * or an add-on prompt. RestartVNC runs reconnection on one tracked thread, and the other helpers
 * map error codes to messages and format share codes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Media;
using Lebi5Socket;
using quameVik.Components;
using quameVik.CoreFoundation;
using System.Threading;
using InTheHand.Net;
using InTheHand.Net.Bluetooth;
using quameVik.Data;
using quameVik.Android.SOS;
using System.Runtime.CompilerServices;
using Convert = System.Convert;
using LF2K;
using JmDNS = javax.jmdns.JmDNS;
using ServiceInfo = javax.jmdns.ServiceInfo;
using DateTime = System.DateTime;
using TimeSpan = System.TimeSpan;

namespace quameVik.Android
{
	public partial class frmVNC : Form
	{
		/// <summary>
		/// 使用WebRTC方式开启远程控制
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void StartWebRTCVNC(object web_device)
		{
			// Set to true only when the method reaches its end without an early return or
			// exception; the finally block uses it to report a zero FPS collection for any failed
			// start.
			bool flag = false;
			try
			{
				// A null argument casts to null and takes the error branch below; an object of
				// another type throws InvalidCastException, which the catch logs.
				AirDevice device = (AirDevice)web_device;
				if (device == null)
				{
					this.OnPrintLog("Error: Can't get Cast RTC Device.", Color.Red);
				}
				else
				{
					// Statistics are reset before anything else so every later log key and the
					// failure report in finally belong to this attempt.
					this._Statistics = RTCStatistics.ResetStatistics(device, device.share_code, true, (MqttFeatureType)this.RealAirMirrorMode, false);
					this._Device = device;
					bool isRS = this._Device.IsRS;
					if (isRS)
					{
						this.IsWebRTC = true;
					}
					// Every per-session counter, flag and timer on the mirror state is cleared
					// below, so values from an earlier session cannot leak into this one's
					// statistics or connection logic.
					this._Device.EnterFuction();
					this._Device.AirMirror.IsConnecting = true;
					this._Device.AirMirror.DisconnectType = 1;
					this._Device.AirMirror.HasWebSocketConnected = false;
					this._Device.AirMirror.HaveFullImage = false;
					this._Device.AirMirror.IsVDSStopped = false;
					this._Device.AirMirror.WebRTCAESKey = null;
					this._Device.AirMirror.BytesRecv = 0;
					this._Device.AirMirror.AllFrames = 0L;
					this._Device.AirMirror.MaxSpeed = 0f;
					this._Device.AirMirror.WebRTCAESKey = new byte[0];
					this._Device.AirMirror.ListeningState = AirListeningState.Disable;
					this._Device.AirMirror.HasUsedVoice = false;
					this._Device.AirMirror.HasUsedControl = false;
					this._Device.AirMirror.StartTime = TimestampHelper.GetNowTimestampSeconds();
					this._Device.AirMirror.ConnectDuration = 0.0;
					this._Device.AirMirror.TurnServer2Duration = 0.0;
					this._Device.AirMirror.ApiDuration = 0.0;
					this._Device.AirMirror.HasSendConnectFailed = false;
					this._Device.AirMirror.AccessibilityEnable = false;
					this._Device.AirMirror.GestureRequest = 1;
					this._Device.AirMirror.GestureMode = 0;
					this._Device.AirMirror.IsWebRTC = this.IsWebRTC;
					this._Device.AirMirror.HasImage = false;
					// Outside the cast build each start gets a fresh 32-hex-digit session ID; in
					// the cast build the existing SessionID is kept. This value later becomes the
					// client's StreamingKey.
					bool flag2 = !Folder.IsAirDroidCast;
					if (flag2)
					{
						this._Device.AirMirror.SessionID = Guid.NewGuid().ToString("N");
					}
					// Keeps a copy of the current device/mirror-type key before the session
					// changes anything.
					this._Device.DeviceIDAndMirrorTypeOrigin = this._Device.DeviceIDAndMirrorType;
					bool isWebRTC = this.IsWebRTC;
					if (isWebRTC)
					{
						// The client is created once and reused on later starts, so its event
						// handlers are attached only here and are never doubled.
						if (this._Client == null)
						{
							// This path uses the mirror mode already stored on the device; the
							// non-WebRTC branch instead overwrites it with RealAirMirrorMode.
							this._Client = MyRTC.GetClient(MqttDeviceType.Cast_Win, (MqttFeatureType)device.AirMirror.MirrorRootMod, RTCMode.ScreenViewer, device.device_id, this._AirSocket.DeviceID);
							this._Client.StateChanged += this.OnClientState;
							this._Client.VideoCallback += this.OnClientVideoData;
							this._Client.ErrorCallback += this.OnClientError;
							this._Client.SignalCallback += this.OnClientSignal;
							this._Client.DataCallback += this.OnClientData;
							this._Client.PrintLog += this.OnLog;
						}
						this._Device.WebRTC = this._Client;
					}
					else
					{
						this._Device.AirMirror.MirrorRootMod = this.RealAirMirrorMode;
					}
					// The business build must pass two checks before any connection is made: a
					// logged-in user and an accepted LinkVnc request.
					bool isAirDroidBusiness = Folder.IsAirDroidBusiness;
					if (isAirDroidBusiness)
					{
						bool flag3 = this._AirSocket.User == null;
						if (flag3)
						{
							this.OnPrintLog("Error: User Not Login.", Color.Red);
							return;
						}
						// On rejection the device web socket is closed first, then the device's
						// manual-auth state picks the message. Several states share a text; for
						// example, RejectAccount and UserOffline print the same one.
						bool flag4 = !this._AirSocket.LinkVnc(device);
						if (flag4)
						{
							this.OnPrintLog("Error: Cast Link Vnc Request Rejected.", Color.Red);

							AirDeviceWebSocket.GetAirDeviceWebSocket(this._Device).CloseWebSocket();

							switch (this._Device.HasRejectManualAuth)
							{
								case AirManualAuthState.Reject:
									this.OnPrintLog("Error: Request Rejected. Your permission to cast the screen may have been denied.", Color.Red);
									break;
								case AirManualAuthState.Timeout:
									if(_Device.IsSOS)
										this.OnPrintLog("Error: Request Timed Out. The help seeker declined the request to cast the screen.", Color.Red);
									else
										this.OnPrintLog("Error: Request Timed Out. The helper declined the request to cast the screen.", Color.Red);
									break;
								case AirManualAuthState.UseManage:
									this.OnPrintLog("Error: Failed to request screen mirroring. Check the input and try again.", Color.Red);
									break;
								case AirManualAuthState.RejectOverLimit:
									this.OnPrintLog("Error: Request Rejected. You have been rejected too many times today.", Color.Red);
									break;
								case AirManualAuthState.RejectCast:
									this.OnPrintLog("Error: Request Rejected. Your permission to cast the screen may have been denied.", Color.Red);
									break;
								case AirManualAuthState.RejectAccount:
									this.OnPrintLog("Error: Request Rejected. You do not have the permission to request screen casting with the current account.", Color.Red);
									break;
								case AirManualAuthState.UserOffline:
									this.OnPrintLog("Error: Request Rejected. You do not have the permission to request screen casting with the current account.", Color.Red);
									break;
								case AirManualAuthState.DeviceOffline:
									this.OnPrintLog("Error: Request Rejected. The device is currently offline.", Color.Red);
									break;
								case AirManualAuthState.UserOverLimit:
									this.OnPrintLog("Error: Request Rejected. Maximum concurrent connections exceeded.", Color.Red);
									break;
								default:
									this.OnPrintLog("Error: Failed to request screen mirroring. Check the input and try again.", Color.Red);
									break;
							}
							// This return leaves flag false, so finally still reports the failed
							// attempt.
							return;
						}
					}

					bool isSOS = this._Device.IsSOS;
					if (isSOS)
					{
						this._Statistics.LogAddByKey("Start Request SOS");
					}
					else
					{
						this._Statistics.LogAddByKey("Start Request WebRTC");
					}

					// Picks one of three start paths. The socket-based VNC is used only when the
					// session is not WebRTC, not the cast build and not SOS. Cast or SOS sessions
					// reconnect the default MQTT server, and any other WebRTC session restarts its
					// own MQTT connection.
					bool flag5 = !this.IsWebRTC && !Folder.IsAirDroidCast && !this._Device.IsSOS;
					if (flag5)
					{
						// Any nonzero return from StartWebSocketVNC counts as failure.
						bool flag8 = this.StartWebSocketVNC() != 0;
						if (flag8)
						{
							this.OnPrintLog("Error: Failed to start remote control.", Color.Red);
							return;
						}
					}
					else
					{
						bool flag6 = Folder.IsAirDroidCast || this._Device.IsSOS;
						if (flag6)
						{
							if (!this.FReconnectMqtt())
							{
								this.OnPrintLog("Error: Retry to connect Default MQTT server failed.", Color.Red);
								return;
							}
						}
						else
						{
							bool flag7 = !this.RestartWebRTCMqtt();
							if (flag7)
							{
								this.OnPrintLog("Error: Retry to connect MQTT server failed.", Color.Red);
								return;
							}
						}

						// From here the reused client is reconfigured for this device; every field
						// is set again on each start.
						this._Client.ConnStartTime = DateTimeOffset.Now;
						this._Client.DeviceType = (MqttDeviceType)device.device_type;
						this._Client.FeatureType = (MqttFeatureType)device.AirMirror.MirrorRootMod;
						this._Client.DeviceKey = RTCStatistics.GetKey(device, "", false);
						this._Client.TargetDevice = device;
						// PC targets are addressed by unique_id, other devices by TargetID.
						this._Client.TargetID = (device.IsPC ? device.unique_id : device.TargetID);
						this._Client.ClientID = AirHelper.GetUniqueIDHexMd5();
						// Automatic key creation is off, so the stream uses the session ID
						// prepared earlier.
						this._Client.AutoCreateStreamingKey = false;
						this._Client.StreamingKey = device.AirMirror.SessionID;
						if (device.IsUseWssSignalType)
						{
							this._Client.SignalType = RTCSignalType.wss;
							// The client is reused across starts, so the handler is taken off before
							// it is added and each signal is sent once.
							this._Client.WebSocketSignalSend -= this.OnRTC_WebSocketSignal_Send;
							this._Client.WebSocketSignalSend += this.OnRTC_WebSocketSignal_Send;
						}
						
						this._Client.MqttClientID = device.AirMirror.MQTTClientID;
						this._Client.MqttUrl = device.AirMirror.MQTTAddress;
						this._Client.MqttUserName = device.AirMirror.MQTTUserName;
						this._Client.MqttPassword = device.AirMirror.MQTTPassword;
						// Cleared before AddRange so TURN URIs from an earlier start do not pile
						// up in the reused list.
						this._Client.Turn.ListUrls.Clear();
						this._Client.Turn.ListUrls.AddRange(device.AirMirror.TurnURIs);
						this._Client.Turn.UserName = device.AirMirror.TurnUserName;
						this._Client.Turn.Password = device.AirMirror.TurnPassword;
						// The AES key string is passed only in encryption mode; otherwise the key
						// is empty. The IV is always empty.
						this._Client.Key = (AirSetting.IsEncryptionMode ? device.AirMirror.WebRTCAESKeyString : "");
						this._Client.IV = string.Empty;
						this.OnPrintLog("Start WebRTC Viewer...", Color.Blue);
						this._Client.StartView(true);
					}
					// Reached only after every start path has succeeded without returning.
					flag = true;
				}
			}
			catch (Exception ex)
			{
				this.OnPrintLog(ex.ToString(), Color.Red);
			}
			finally
			{
				if (!flag && this._Statistics != null)
				{
					this._Statistics.ReportFpsCollection(0L);
				}
			}
		}

		/// <summary>
		/// VNC日志输出
		/// </summary>
		/// <param name="device"></param>
		/// <param name="args"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void AirDevice_Pair_AirDeviceLogEvent(object device, AirEventArgs args)
		{
			// Handles an event only when it comes from the device currently being viewed, matched
			// by DeviceIDAndMirrorType, and when the client is the source. All other events are
			// dropped.
			bool flag2 = args.Device == null || this._Device == null || args.Device.DeviceIDAndMirrorType != this._Device.DeviceIDAndMirrorType || !this._Client.IsSource;
			if (!flag2)
			{
				bool invokeRequired = base.InvokeRequired;
				if (invokeRequired)
				{
					// BeginInvoke queues this same method on the UI thread with the same arguments
					// and returns at once; the queued call then takes the else branch.
					base.BeginInvoke(new EventHandler<AirEventArgs>(this.AirDevice_Pair_AirDeviceLogEvent), new object[]
					{
						device,
						args
					});
				}
				else
				{
					switch (args.Type)
					{
						// These connection-progress events are accepted but logged nowhere.
						case AirMsgType.DeviceReceiveJoinMobile:
						case AirMsgType.DeviceReceiveTargetWebSocket:
						case AirMsgType.Connect:
						case AirMsgType.MirrorConnect:
						case AirMsgType.DeviceGetSocketAddress:
						case AirMsgType.DeviceAcceptJoined:
						case AirMsgType.DeviceClosedWebSocket:
						case AirMsgType.PCConfigChanged:
						case AirMsgType.ConfirmCandidateStatus:
						case AirMsgType.RemoteControlEnded:
							break;
						case AirMsgType.DeviceRecvTargetWebSocketConfirm:
							this.OnPrintLog("Device has join...", Color.Black);
							break;
						case AirMsgType.Closed:
							this.OnPrintLog("Device WebSocket Closed.", Color.Red);
							break;
						case AirMsgType.MirrorAccessibilityDisable:
						{
							// When the device has no ping and the user's account may not use the
							// remote function, the device is told to disconnect. The error is
							// logged in both cases.
							bool hasPing = this._Device.HasPing;
							if (!hasPing)
							{
								bool flag3 = !this._AirSocket.User.CheckFunctionCanUse(CastFunction.RemoteAndAirPlay, this._Device);
								if (flag3)
								{
									this._Device.MobileData.SendRemoteSupportDisConnect(0, false);
								}
							}

							this.OnPrintLog(string.Format("Error: {0} {1}", args.Type.ToString(), args.Msg), Color.Red);
							break;
						}
						case AirMsgType.MirrorStopVDSFailed:
							this.OnPrintLog("Error: Cast VDS Close Failed.", Color.Red);
							break;
						case AirMsgType.MirrorStopped:
						{
							// Before history is saved, the display name comes from the saved
							// share-code name. If that is empty, the model wins over device_name
							// when both are set: with device_name "Phone" and model "X1", the name
							// becomes "X1".
							string shareCode = this._ShareCode;
							string text = AirSetting.GetPCCastShareCodeName(shareCode);
							bool flag4 = string.IsNullOrEmpty(text) && this._Device != null;
							if (flag4)
							{
								bool flag5 = !string.IsNullOrEmpty(this._Device.device_name);
								if (flag5)
								{
									text = this._Device.device_name;
								}
								bool flag6 = !string.IsNullOrEmpty(this._Device.model);
								if (flag6)
								{
									text = this._Device.model;
								}
							}
							// The stored code is trimmed and has its dashes removed, so
							// "123-456-789" is saved as "123456789".
							AirSetting.AddPCCastShareCode(new AirRemoteSupportHistory(shareCode.Trim().Replace("-", ""), text, ""));
							this.OnPrintLog("Success: Cast screen ended successfully.", Color.Green);
							break;
						}
						case AirMsgType.MirrorNoPermission:
							this.OnPrintLog("Warning: AirMirror Authorization requests rejected.", Color.Blue);
							break;
						case AirMsgType.MirrorUserReject:
							this.OnPrintLog("Warning: The casting request has been rejected. This is considered a normal result, indicated by a blue warning message.", Color.Blue);
							break;
						case AirMsgType.MirrorOverLimit:
							this.OnPrintLog("Warning: Maximum concurrent connections exceeded.", Color.Red);
							break;
						case AirMsgType.MirrorActionBlocked:
							this.OnPrintLog("Error: Remote control is disabled in management.", Color.Red);
							break;
						case AirMsgType.MirrorDeviceOffline:
							this.OnPrintLog("Error: The device is currently offline.", Color.Red);
							break;
						case AirMsgType.MirrorUserOffline:
							this.OnPrintLog("Error: You do not have the permission to request screen casting with the current account.", Color.Red);
							break;
						case AirMsgType.MirrorAccountOver:
							this.OnPrintLog("Warning: You do not have the permission to request screen casting with the current account.", Color.Blue);
							break;
						case AirMsgType.MirrorInputVerification:
							this.OnPrintLog("Warning: Device input verifing.", Color.Blue);
							break;
						case AirMsgType.MirrorInputPinOver:
							this.OnPrintLog("Warning: Device input verifing.", Color.Blue);
							break;
						case AirMsgType.MicrophoneEnableNotify:
						{
							// When the default-close flag is set, the microphone message is not
							// shown; otherwise the device's own message is logged in red.
							bool defaultCloseMicrophoneSound2 = this._Device.DefaultCloseMicrophoneSound;
							if (defaultCloseMicrophoneSound2)
							{
								this._Device.DefaultCloseMicrophoneSound = true;
								break;
							}
							this.OnPrintLog(this._Device.AirMirror.MicrophoneEnableMessage, Color.Red);
							break;
						}
						case AirMsgType.ObserveMicroEnable:
							this.OnPrintLog("AirMirror listening is enabled.", Color.Blue);
							break;
						case AirMsgType.AddonRequest:
						{
							// The modal Yes/No prompt runs on the UI thread. Acceptance goes to a
							// background thread, and only when the user chose Yes and the device
							// and its mobile data exist.
							bool flag7 = MessageBox.Show(string.Format("{0} has sent an add-on request. Do you want to accept it?", this._Device.DisplayName), "", MessageBoxButtons.YesNo) != DialogResult.Yes;
							if (flag7)
							{
								break;
							}
							bool flag8 = this._Device == null || this._Device.MobileData == null;
							if (flag8)
							{
								break;
							}
							ThreadMgr.Start(new ThreadStart(this.AcceptAddonRequest), "", true, ApartmentState.Unknown, -1);
							break;
						}
						default:
							// Any event type not listed is logged in blue with a "***" prefix, its
							// type name and message.
							this.OnPrintLog(string.Format("*** {0} {1}", args.Type.ToString(), args.Msg), Color.Blue);
							break;
					}
				}
			}
		}

		/// <summary>
		/// Does nothing once the form is closed. Without force_restart, a live connect thread is
		/// left running. Otherwise the old thread is aborted and a new RestartVNCThread is started
		/// with the flag, so at most one tracked connect thread exists.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RestartVNC(bool force_restart = false)
		{
			bool _IsClosed = this._IsClosed;
			if (!_IsClosed)
			{
				bool flag = !force_restart && ThreadMgr.CheckThreadIsAlive(this._ThreadConnect);
				if (!flag)
				{
					ThreadMgr.Abort(this._ThreadConnect);
					this._ThreadConnect = ThreadMgr.StartWithPara(new ParameterizedThreadStart(this.RestartVNCThread), force_restart, "", true, ApartmentState.Unknown, -1);
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void AirServerException(AirErrorCode ec)
		{
			// A code not listed in the switch leaves msg empty, and an empty line is still logged.
			string msg = string.Empty;
			switch (ec)
			{
				case AirErrorCode.VncMaxAndroidVersion:
					msg = "Error: The device version is too high.";
					break;
				case AirErrorCode.VncMinAndroidVersion:
					msg = "Error: The device version is too low.";
					break;
				case AirErrorCode.AirDroidVersionTooLow:
					msg = "Error: The device version is too low.";
					break;
				case AirErrorCode.VncPluginUpgrade:
					msg = "Error: AirServer upgrade failed.";
					break;
				case AirErrorCode.VncLinkDeviceFail:
					msg = "Error: Remote control request failed.";
					break;
				case AirErrorCode.VncDataflowOvertop:
					msg = "Error: Dataflow overextent.";
					break;
				case AirErrorCode.VncSucceed:
					msg = "Success: Screen mirroring has ended.";
					break;
				case AirErrorCode.VncNoSupportDevice:
					msg = "Error: Unsupported device.";
					break;
				case AirErrorCode.VncStopServerFail:
					msg = "Error: Failed to stop the AirServer.";
					break;
				case AirErrorCode.VncStartServiceFail:
					msg = "Error: Failed to start VNC service.";
					break;
				case AirErrorCode.VncMirrorException:
					msg = "Error: Mirror Permission Exception.";
					break;
				case AirErrorCode.VncLaunchTimeout:
					msg = "Error: AirDroid App Timed Out.";
					break;
				case AirErrorCode.VncProjectionExceptionSkip:
					msg = "Error: AirDroid App Projection Exception.";
					break;
				case AirErrorCode.VncNeedReboot:
					msg = "Error: AirDroid App Restart needed.";
					break;
				case AirErrorCode.VncScreenCaptureFail:
					msg = "Error: AirDroid App Screen Capture Failed.";
					break;
				case AirErrorCode.VncScreenCaptureRestart:
					msg = "Success: Restart AirDroid App Screen Capture.";
					break;
				case AirErrorCode.VncCDASException:
					msg = "Warning: Control Devices Undesired Screen Cast Mobile Phone Exception.";
					break;
				case AirErrorCode.VncLaunchApp:
					msg = "Success: Launching AirDroid app...";
					break;
				case AirErrorCode.VncProjectionRequest:
					msg = "Success: The device would like to start casting its screen.";
					break;
				case AirErrorCode.VncLinkSocketFail:
					msg = "Error: Failed to connect the socket.";
					break;
				case AirErrorCode.VncSocketNotReceive:
					msg = "Error: The socket received no data.";
					break;
				case AirErrorCode.VncSocketReceiveBreak:
					msg = "Error: Socket receiving was interrupted.";
					break;
			}
			// Every message is logged in red, including the ones that start with "Success:".
			this.OnPrintLog(msg, Color.Red);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string GetShareCodeString(string shareid)
		{
			// Existing dashes are removed first so input in any grouping gives the same result. A
			// dash goes after the third character; the second position, 7, counts that first dash.
			// "123456789" becomes "123-456789", then "123-456-789". "12345" becomes "123-45" and
			// gets no second dash because its length is 6, and input shorter than 3 characters
			// comes back unchanged.
			string text = shareid.Replace("-", "");
			bool flag = text.Length >= 3;
			if (flag)
			{
				text = text.Insert(3, "-");
			}
			bool flag2 = text.Length >= 7;
			if (flag2)
			{
				text = text.Insert(7, "-");
			}
			return text;
		}
	}
}
