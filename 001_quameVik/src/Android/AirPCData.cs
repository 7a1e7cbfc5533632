/*
 * Implements the IAirMobileDeviceData contract with members that hold no state and do no work.
 * Each method and property getter hands back a fixed value, and each setter and event accessor
 * discards what it receives. Reference-typed results come back null, bool results come back true,
 * the one int comes back zero, and struct or enum results are the type's default. Out parameters
 * are set to null or false before returning, while ref parameters and passed-in callbacks are left
 * untouched and never invoked. Since the class has no fields, calls can happen in any order, and
 * repeating a call gives the same answer.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Net;
using quameVik;
using quameVik.CoreModule;
using quameVik.CoreFoundation;
using quameVik.CoreTag;
using System.Windows.Forms;

namespace quameVik.Android
{
	/// <summary>
	/// Code written against IAirMobileDeviceData can receive this type and get the fixed answers
	/// below. Any object result it dereferences, such as an ExecuteResult or a file entry list,
	/// must be null-checked first, because none of these members allocates an object.
	/// </summary>
	public class AirPCData : IAirMobileDeviceData
	{
		/// <summary>
		/// Both identity properties answer null, so a lookup or display keyed on DeviceID or
		/// DeviceName gets no value here.
		/// </summary>
		public string DeviceID { get { return null; } }

		public string DeviceName { get { return null; } }

		public void LinkLANVnc(AirDevice dev) { }

		public void LinkDevice(AirDevice dev) { }

		public void LinkDevice(AirDevice dev, AirLinkDeviceType linkType) { }

		public ExecuteResult RSSwitchIme(bool blnEnable) { return null; }

		public ExecuteResult RSImeInput(string strInput) { return null; }

		public string SendAirCloudConnectStatus(AirDevice dev) { return null; }

		public AirCloudUTS GetUTSFromPhone(AirDevice dev) { return null; }

		public string AskList(AirDevice dev, long lngPhotoLTS, long lngVideoLTS) { return null; }

		public string SendFileStatus(AirDevice dev, string filePath, int intProgress, int intTotal) { return null; }

		public string UpdateLTS(AirDevice dev, bool isBackupSuccess) { return null; }

		public string CancelBackup(AirDevice dev) { return null; }

		/// <summary>
		/// header is set to null to satisfy the out contract. wbRequest keeps whatever request was
		/// passed in, args is not changed and callback is never called. The result is the default
		/// value of DownloadFileFromPhoneState.
		/// </summary>
		public DownloadFileFromPhoneState DownloadFile(AirDevice dev, string filePath, string urlDownload, out WebHeaderCollection header, AirFileArgs args, ref HttpWebRequest wbRequest, EventHandler<AirFileArgs> callback) { header = null; return default(DownloadFileFromPhoneState); }

		/// <summary>
		/// Reports success without sending anything. SendLog and PingPhone below do the same, so a
		/// liveness check built on these always sees the device as reachable.
		/// </summary>
		public bool SendAirCloudHeartBeat(AirDevice dev) { return true; }

		public ExecuteResult GetDirUploadState(string strPath) { return null; }

		public ExecuteResult ApplyFilePatch(string strFileOnPhone, string strPatch) { return null; }

		public ExecuteResult MoveFileTo(string strSourceParentPath, string strTargetPath, List<string> lstSourceFileNames, List<string> lstSourceDirs, List<string> lstUris, List<string> lstChildUris, string strDuris, string strDchildUris, bool blnDeleteSource) { return null; }

		public List<AndroidPhotoLibrary> GetPhotoLibrariesFromDeamonByProvider(bool blnRefresh) { return null; }

		public bool SendLog(AirDevice dev, int intFeedbackID) { return true; }

		public bool PingPhone(AirDevice dev) { return true; }

		public ExecuteResult CreateDirectory(string remoteFolder) { return null; }

		public ExecuteResult DeleteFile(List<string> lstFiles) { return null; }

		public void DeleteFileThread(string devicePath) { }

		/// <summary>
		/// lstEmptyGalleryIDs comes back null rather than as an empty list, so iterating it without
		/// a check throws.
		/// </summary>
		public ExecuteResult DeleteImages(List<AndroidFileEntry> lstFiles, List<AndroidFileEntry> lstVideoes, out List<string> lstEmptyGalleryIDs) { lstEmptyGalleryIDs = null; return null; }

		public bool DownCompressedImageFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback) { return true; }

		public bool DownloadThumbnail(string strPath, int intType, long lngLastModify, string strSavePath) { return true; }

		public bool DownloadVideoThumbnail(string id, long lngLastModify, string strSavePath) { return true; }

		public bool Exists(string path) { return true; }

		/// <summary>
		/// The setter drops the assigned value, so assigning a path and reading it back still
		/// yields null. SDPath and m_VideoID below behave the same way.
		/// </summary>
		public string ExtSDPath
		{
			get { return null; }
			set { }
		}

		public AndroidFileEntry GetFileInfo(string infoPath) { return null; }

		public AndroidFileEntry GetFileInfo(string infoPath, out List<AndroidFileEntry> listEntries) { listEntries = null; return null; }

		public AndroidFileEntry GetFileInfo(string infoPath, bool refreshFlag) { return null; }

		public AndroidFileEntry GetFileInfoFromCache(string strPathWithoutSplash) { return null; }

		public AndroidPhotoLibrary GetGalleryFromPath(string strPath) { return null; }

		public AndroidFileEntry GetMediaFromPath(string strPath, AndroidMediaTypes mediaType) { return null; }

		public List<AndroidFileEntry> GetPhotoFromGallery(AndroidPhotoLibrary gallery, bool blnRefresh, out bool blnIsReallyRefresh) { blnIsReallyRefresh = false; return null; }

		public string GetSDPath() { return null; }

		public List<AndroidFileEntry> GetSingleFileInfo(string filePath) { return null; }

		public AndroidFileEntry GetSingleFileInfoFromCache(string filePath) { return null; }

		public AndroidFileEntry GetVideoFromPath(string strPath) { return null; }

		/// <summary>
		/// Reads true whatever was assigned: after HasSDCard = false, the getter still returns
		/// true. HasExtSDCard behaves likewise.
		/// </summary>
		public bool HasSDCard
		{
			get { return true; }
			set { }
		}

		public AndroidDeviceSummary Summary
		{
			get { return null; }
			set { }
		}

		public string SDPath
		{
			get { return null; }
			set { }
		}

		public ExecuteResult Rotate(string strSourceParentPath, int intAspect) { return null; }

		public ExecuteResult Rename(string oldPath, string newPath) { return null; }

		/// <summary>
		/// The private setter is empty too, so even code inside this class cannot make the getter
		/// return a list.
		/// </summary>
		public List<AndroidPhotoLibrary> PhotoGalleries
		{
			get { return null; }
			private set { }
		}

		/// <summary>
		/// Handlers passed to add are not stored and remove has nothing to take away, so
		/// subscribing never leads to a notification.
		/// </summary>
		public event EventHandler<EventArgs> OnStopTransfer
		{
			add {}
			remove {}
		}

		/// <summary>
		/// Both cancel flags read true whatever is written, so a transfer loop that polls
		/// IsDownloadCancel or IsUploadCancel would see a cancel request on its first check.
		/// </summary>
		public bool IsDownloadCancel
		{
			get { return true; }
			set { }
		}

		public bool IsUploadCancel
		{
			get { return true; }
			set { }
		}

		public bool HasExtSDCard
		{
			get { return true; }
			set { }
		}

		public string m_VideoID
		{
			get { return null; }
			set { }
		}

		public AndroidFileEntry GetPhotoFromPath(string strPath) { return null; }

		/// <summary>
		/// Returns true while leaving fileOnPhone, succeedListFile and blnCancel exactly as passed.
		/// progressCallback receives no progress and args is not updated.
		/// </summary>
		public bool CopyToPhone(string fileOnPC, string strParentPathOnPhone, ref string fileOnPhone, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs args) { return true; }

		/// <summary>
		/// Each DownFromPhone overload returns true without writing fileOnPC, so a file expected
		/// there after the call exists only if it was already present.
		/// </summary>
		public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs eArgs) { return true; }

		public bool DownFromPhone(AndroidFileEntry info, string fileOnPC, DataTransferEventHandler progressCallback, ref bool blnCancel, DataTransferEventArgs args) { return true; }

		public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback) { return true; }

		public bool DownFromPhone(string fileOnPhone, string fileOnPC) { return true; }

		public ExecuteResult GetFiles(string infoPath, bool isRefresh) { return null; }

		public ExecuteResult GetFiles(string path) { return null; }

		public void StopFileTransfer() { }

		public AndroidDeviceSummary GetDeviceSummary() { return null; }

		public void GetDeviceSummaryThread() { }

		public ExecuteResult InstallAPK(string strAPKPath) { return null; }

		public ExecuteResult RestartPhone() { return null; }

		public ExecuteResult ExitKiosk() { return null; }

		public void StartAutoSyncClip() { }

		public void StopAutoSyncClip() { }

		public void ClearMobile7bb() { }

		public ExecuteResult EnableAudio(bool blnEnable) { return null; }

		public ExecuteResult EnableVoIP(bool blnEnable) { return null; }

		public ExecuteResult EnableSafeMode(bool blnEnable) { return null; }

		public ExecuteResult EnableSafeModeRS(bool blnEnable) { return null; }

		public bool SendMQTTReg() { return true; }

		public bool StartWebRTC() { return true; }

		public bool RequestPermission() { return true; }

		public bool GetSDP() { return true; }

		public bool SetRemoteSDP(string strSDP) { return true; }

		public bool SetRemoteSDP() { return true; }

		public bool GetRemoteICE() { return true; }

		public bool SetRemoteICE() { return true; }

		public bool SetRemoteICE(JsonArray arrIces) { return true; }

		public bool SetRemoteICE(string strSD) { return true; }

		public bool SetRemoteFrame(int intWidth, int intHeight) { return true; }

		/// <summary>
		/// default(Size) has Width 0 and Height 0, so dividing by either dimension when scaling
		/// coordinates would divide by zero.
		/// </summary>
		public Size GetResolution() { return default(Size); }

		public bool StopWebRTC() { return true; }

		/// <summary>
		/// Both VDS calls return the default value of VDSError, with no setup performed first.
		/// </summary>
		public VDSError InitVDSWebRTC() { return default(VDSError); }

		public VDSError SetWebRTCConfig() { return default(VDSError); }

		public void SendVDSAuthTip() { }

		public void SendARAuthTip() { }

		public bool SendText(string strText) { return true; }

		public bool SendTip(AirFileArgs args) { return true; }

		public bool SendDownloadFile(AirFileArgs args) { return true; }

		public bool SendVoipCommand(AirVoipStatus type) { return true; }

		public AirRemoteSupportAddonStatus SendAddonCheck() { return default(AirRemoteSupportAddonStatus); }

		public bool SendRemoteControlConnectStatus(AirRemoteSupportConnectStatus status) { return true; }

		public ExecuteResult SendRsSafeModeSet(bool isOpen, bool showTip = true, int brightness = 0) { return null; }

		public ExecuteResult SendRsDisplayScreenSet(int screenIndex, int showMouse = -1, int qualityType = -1, int fps = -1) { return null; }

		public void SendRsSecurityCode(string security_code) { }

		public ExecuteResult SendRsWallpaperSet(bool isHideWallpaper = true) { return null; }

		public bool SendRemoteControlDisConnect() { return true; }

		public bool SendRemoteSupportGesture(Point startLocation, int intGesture) { return true; }

		public bool SendExitAR() { return true; }

		/// <summary>
		/// Zero seconds, so a scheduler that uses this as its period gets no positive interval.
		/// SendHeartbeat below sends nothing in any case.
		/// </summary>
		public int HeartbeatIntervalSecs { get { return 0; } }

		public void SendHeartbeat() { }

		/// <summary>
		/// Reads true even after false is assigned.
		/// </summary>
		public bool HasHeartbeat
		{
			get { return true; }
			set { }
		}

		public void OnRecvFirstImage(object sender, EventArgs e) { }

		public void RotateMouseEvent() { }

		public ExecuteResult SendFunctionKey(int intKey) { return null; }

		/// <summary>
		/// This public method and the explicit IAirMobileDeviceData implementation further down
		/// share one signature. Calls made on an AirPCData variable bind here, and calls made
		/// through the interface reach the explicit one. Both return null.
		/// </summary>
		public ExecuteResult SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration, bool isaddon) { return null; }

		public ExecuteResult SendRequestGesture(int state) { return null; }

		public AirMirrorInitState StartWebAirMirrorWebRTC() { return default(AirMirrorInitState); }

		public void SetRemoteControlEnable(bool blnEnabled) { }

		public ExecuteResult SendFunctionKey(AirDevice dev, AccessibilityFunctionKey fkKey) { return null; }

		public List<AndroidFileEntry> GetSingleFileInfo(string filePath, bool blnRefresh) { return null; }

		public ExecuteResult EnableMicrophone(bool blnEnable) { return null; }

		public ExecuteResult EnableSpeaker(bool blnEnable) { return null; }

		public ExecuteResult SendMouse(MouseEvent args) { return null; }

		public void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e) { }

		public void SendUp() { }

		public void SendDown() { }

		public ExecuteResult SwitchIME(bool blnEnable) { return null; }

		public void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey) { }

		/// <summary>
		/// Visible only through an IAirMobileDeviceData reference, and for interface calls it is
		/// used instead of the public five-argument overload above.
		/// </summary>
		ExecuteResult IAirMobileDeviceData.SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration, bool isaddon) { return null; }

		public bool SendBroadcastStatus(BroadcastEnum args) { return true; }

		public bool SendRemoteSupportDisConnect() { return true; }

		public bool SendRemoteSupportDisConnect(int alert) { return true; }

		public ExecuteResult SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration) { return null; }

		public ExecuteResult CallOut(string strNumber, long lngID) { return null; }

		public ExecuteResult Hangup(long lngID) { return null; }

		/// <summary>
		/// Returns null for every PermissionType, so the result carries no granted or denied state
		/// to inspect.
		/// </summary>
		public ExecuteResult CheckPermission(PermissionType permission) { return null; }
	}
}
