/*
 * Implements IAirMobileDeviceData with fixed answers and no device, network or file I/O, so code
 * that takes this interface can run without a phone. No member keeps or reads state between calls.
 * Every bool method and bool getter returns true, and every other method or getter returns its
 * type's default, which is null for a reference type. Out parameters get that same default, while
 * void methods, setters and the event accessors do nothing. Callbacks, ref arguments and the
 * HttpWebRequest passed in are never touched, so no progress, cancel or completion is reported
 * back. Most members are marked NoInlining, which stops the JIT from inlining them, so each call
 * stays a real call frame.
 */
using quameVik.CoreModule;
using System;
using System.Collections.Generic;
using System.Drawing;

using System.Runtime.CompilerServices;
using System.Net.Sockets;
using System.Drawing.Imaging;

using quameVik.CoreFoundation;
using System.Net;
using System.Collections.Concurrent;
using NLog;
namespace quameVik.Android
{
    /// <summary>
    /// Results depend on neither the arguments nor the call order. The same call made twice, or
    /// made with null arguments, gives the same answer, and no method throws on its own input.
    /// </summary>
    public class AirMobileDataTestMock : IAirMobileDeviceData
    {
        public string mAskList;
        public bool CanPingSuccess;

        /// <summary>
        /// This property is read-only and null on every read, as is DeviceName below. A caller that
        /// dereferences it, such as DeviceID.Length, throws NullReferenceException.
        /// </summary>
        public string DeviceID { get { return default(string); } }

        public string DeviceName { get { return default(string); } }

        /// <summary>
        /// The body is empty, and dev is neither read nor changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void LinkLANVnc(AirDevice dev)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void LinkDevice(AirDevice dev)
        {
        }

        /// <summary>
        /// Both LinkDevice overloads are empty. linkType is not read, so every link type gives the
        /// same outcome.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void LinkDevice(AirDevice dev, AirLinkDeviceType linkType)
        {
        }

        /// <summary>
        /// Returns null rather than a status reply. A caller that parses the reply must handle
        /// null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string SendAirCloudConnectStatus(AirDevice dev)
        {
            return default(string);
        }
        private string mExtSDPath;
        private bool mHasSDCard;

        /// <summary>
        /// Returns default(AirCloudUTS), which is null if the type is a class and zero-filled if it
        /// is a struct.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AirCloudUTS GetUTSFromPhone(AirDevice dev)
        {
            return default(AirCloudUTS);
        }

        /// <summary>
        /// lngPhotoLTS and lngVideoLTS are not read. Any pair, whether 0 and 0 or two large
        /// timestamps, gives the same null result.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string AskList(AirDevice dev, long lngPhotoLTS, long lngVideoLTS)
        {
            return default(string);
        }
        private string mSDPath;

        /// <summary>
        /// intProgress and intTotal are ignored and no ratio is computed. Values such as 5 of 10,
        /// or 0 of 0, give the same null reply, with no division that could fail.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string SendFileStatus(AirDevice dev, string filePath, int intProgress, int intTotal)
        {
            return default(string);
        }

        /// <summary>
        /// isBackupSuccess is not read, so a failed backup and a successful one give the same null
        /// reply.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string UpdateLTS(AirDevice dev, bool isBackupSuccess)
        {
            return default(string);
        }
        private List<AndroidPhotoLibrary> mPhotoGalleries;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string CancelBackup(AirDevice dev)
        {
            return default(string);
        }

        /// <summary>
        /// header is set to null because C# requires every out parameter to be assigned before the
        /// method returns. wbRequest keeps whatever the caller passed in. callback is never
        /// invoked, so a caller waiting for progress or completion through it gets no events.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public DownloadFileFromPhoneState DownloadFile(AirDevice dev, string filePath, string urlDownload, out WebHeaderCollection header, AirFileArgs args, ref HttpWebRequest wbRequest, EventHandler<AirFileArgs> callback)
        {
            header = default(WebHeaderCollection);

            return default(DownloadFileFromPhoneState);
        }

        /// <summary>
        /// Returns true without sending anything, so a caller sees every heartbeat as answered.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendAirCloudHeartBeat(AirDevice dev)
        {
            return true;
        }
        private EventHandler<EventArgs> mOnStopTransfer;

        /// <summary>
        /// strPath is not read, and the result is default(ExecuteResult), the same as the other
        /// ExecuteResult methods here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult GetDirUploadState(string strPath)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult ApplyFilePatch(string strFileOnPhone, string strPatch)
        {
            return default(ExecuteResult);
        }
        private bool mIsDownloadCancel;
        private bool mIsUploadCancel;
        private bool mHasExtSDCard;

        /// <summary>
        /// No file is moved or deleted, and none of the lists is read or changed. blnDeleteSource
        /// has no effect.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult MoveFileTo(string strSourceParentPath, string strTargetPath, List<string> lstSourceFileNames, List<string> lstSourceDirs, List<string> lstUris, List<string> lstChildUris, string strDuris, string strDchildUris, bool blnDeleteSource)
        {
            return default(ExecuteResult);
        }

        /// <summary>
        /// Returns null rather than an empty list. A foreach over the result throws, so callers
        /// need a null check whatever blnRefresh is.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public List<AndroidPhotoLibrary> GetPhotoLibrariesFromDeamonByProvider(bool blnRefresh)
        {
            return default(List<AndroidPhotoLibrary>);
        }
        private string mVideoID;

        /// <summary>
        /// This is an explicit interface implementation. Only calls made through an
        /// IAirMobileDeviceData reference land here and get true. Calls on an AirMobileDataTestMock
        /// reference bind to the public void SendLog below, which returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        bool IAirMobileDeviceData.SendLog(AirDevice dev, int intFeedbackID)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendLog(AirDevice dev, int intFeedbackID)
        {
        }

        /// <summary>
        /// Returns true for any dev, including null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool PingPhone(AirDevice dev)
        {
            return true;
        }
        private bool mHasHeartbeat;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult CreateDirectory(string remoteFolder)
        {
            return default(ExecuteResult);
        }

        /// <summary>
        /// lstFiles is not read, so a null list, an empty list and a full list all give the same
        /// default result.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult DeleteFile(List<string> lstFiles)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void DeleteFileThread(string devicePath)
        {
        }

        /// <summary>
        /// lstEmptyGalleryIDs is set to null, not to an empty list. Code that iterates it after the
        /// call must check for null first.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult DeleteImages(List<AndroidFileEntry> lstFiles, List<AndroidFileEntry> lstVideoes, out List<string> lstEmptyGalleryIDs)
        {
            lstEmptyGalleryIDs = default(List<string>);

            return default(ExecuteResult);
        }

        /// <summary>
        /// Returns true, but fileOnPC is never created or written. A caller that opens it
        /// afterwards finds only what was already on disk, and progressCallback is never called.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownCompressedImageFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownloadThumbnail(string strPath, int intType, long lngLastModify, string strSavePath)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownloadVideoThumbnail(string id, long lngLastModify, string strSavePath)
        {
            return true;
        }

        /// <summary>
        /// Returns true for any path, including null, so every existence check passes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Exists(string path)
        {
            return true;
        }

        /// <summary>
        /// The setter discards the value, and the getter stays null even right after a set.
        /// </summary>
        public string ExtSDPath
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default(string);
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        /// <summary>
        /// All three GetFileInfo overloads return null. refreshFlag has no effect, and infoPath is
        /// never read.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetFileInfo(string infoPath)
        {
            return default(AndroidFileEntry);
        }

        /// <summary>
        /// listEntries is set to null, which is the same value the return carries.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetFileInfo(string infoPath, out List<AndroidFileEntry> listEntries)
        {
            listEntries = default(List<AndroidFileEntry>);

            return default(AndroidFileEntry);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetFileInfo(string infoPath, bool refreshFlag)
        {
            return default(AndroidFileEntry);
        }

        /// <summary>
        /// Cache lookups return null as well, so cached and uncached reads never differ.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetFileInfoFromCache(string strPathWithoutSplash)
        {
            return default(AndroidFileEntry);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidPhotoLibrary GetGalleryFromPath(string strPath)
        {
            return default(AndroidPhotoLibrary);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetMediaFromPath(string strPath, AndroidMediaTypes mediaType)
        {
            return default(AndroidFileEntry);
        }

        /// <summary>
        /// blnIsReallyRefresh comes back false even when blnRefresh is true, and the list itself is
        /// null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public List<AndroidFileEntry> GetPhotoFromGallery(AndroidPhotoLibrary gallery, bool blnRefresh, out bool blnIsReallyRefresh)
        {
            blnIsReallyRefresh = default(bool);

            return default(List<AndroidFileEntry>);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetSDPath()
        {
            return default(string);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public List<AndroidFileEntry> GetSingleFileInfo(string filePath, bool blnRefresh)
        {
            return default(List<AndroidFileEntry>);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetSingleFileInfoFromCache(string filePath)
        {
            return default(AndroidFileEntry);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetVideoFromPath(string strPath)
        {
            return default(AndroidFileEntry);
        }

        /// <summary>
        /// The getter reads true while SDPath and GetSDPath give null, so a caller can see a card
        /// reported with no path. The setter has no effect.
        /// </summary>
        public bool HasSDCard
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }
        public string SDPath
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default(string);
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult Rotate(string strSourceParentPath, int intAspect)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult Rename(string oldPath, string newPath)
        {
            return default(ExecuteResult);
        }

        /// <summary>
        /// The getter stays null whatever was assigned, since the setter keeps nothing.
        /// </summary>
        public List<AndroidPhotoLibrary> PhotoGalleries
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default(List<AndroidPhotoLibrary>);
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }
        /// <summary>
        /// add and remove store nothing, so handlers are never kept and OnStopTransfer is never
        /// raised. Subscribing also holds no reference to the subscriber.
        /// </summary>
        public event EventHandler<EventArgs> OnStopTransfer
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            add
            {
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            remove
            {
            }
        }

        /// <summary>
        /// The getter reads true on every call, and writes are discarded. A loop that polls it to
        /// decide whether to continue sees a cancel on its first check. IsUploadCancel below
        /// behaves the same way.
        /// </summary>
        public bool IsDownloadCancel
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        public bool IsUploadCancel
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        /// <summary>
        /// The getter reads true whatever was set, matching HasSDCard above.
        /// </summary>
        public bool HasExtSDCard
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        /// <summary>
        /// The getter is null on every read, and assignments have no effect.
        /// </summary>
        public string m_VideoID
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default(string);
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidFileEntry GetPhotoFromPath(string strPath)
        {
            return default(AndroidFileEntry);
        }

        /// <summary>
        /// Returns true, but fileOnPhone, succeedListFile and blnCancel keep the values the caller
        /// passed by ref. A caller that reads succeedListFile to learn what was copied sees no new
        /// entries.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool CopyToPhone(string fileOnPC, string strParentPathOnPhone, ref string fileOnPhone, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs args)
        {
            return true;
        }

        /// <summary>
        /// All four DownFromPhone overloads return true without writing fileOnPC or calling
        /// progressCallback. The ref parameters of the longer overloads stay unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs eArgs)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownFromPhone(AndroidFileEntry info, string fileOnPC, DataTransferEventHandler progressCallback, ref bool blnCancel, DataTransferEventArgs args)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool DownFromPhone(string fileOnPhone, string fileOnPC)
        {
            return true;
        }

        /// <summary>
        /// Both GetFiles overloads return default(ExecuteResult) and never read the path.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult GetFiles(string infoPath, bool isRefresh)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult GetFiles(string path)
        {
            return default(ExecuteResult);
        }

        /// <summary>
        /// The body is empty. Since nothing is ever transferred, there is nothing to stop, and
        /// IsDownloadCancel and IsUploadCancel stay true either way.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void StopFileTransfer()
        {
        }

        /// <summary>
        /// Returns null if AndroidDeviceSummary is a class. GetDeviceSummaryThread below is empty,
        /// so no summary is ever filled in.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AndroidDeviceSummary GetDeviceSummary()
        {
            return default(AndroidDeviceSummary);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void GetDeviceSummaryThread()
        {
        }

        /// <summary>
        /// No package is read or installed, and the result is the type's default.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult InstallAPK(string strAPKPath)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult RestartPhone()
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void StartAutoSyncClip()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void StopAutoSyncClip()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void ClearMobile7bb()
        {
        }

        /// <summary>
        /// blnEnable is not read, so enabling and disabling give the same result. The same holds
        /// for EnableSpeaker and SwitchIME.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult EnableMicrophone(bool blnEnable)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult EnableSpeaker(bool blnEnable)
        {
            return default(ExecuteResult);
        }

        /// <summary>
        /// args is not read, and no input event reaches any device.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult SendMouse(MouseEvent args)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey)
        {
        }

        /// <summary>
        /// Key events are dropped, and typeKeyboard and e are never read. SendUp and SendDown below
        /// are empty too.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendUp()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendDown()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult SwitchIME(bool blnEnable)
        {
            return default(ExecuteResult);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool StopWebRTC()
        {
            return true;
        }

        /// <summary>
        /// Returns default(VDSError), the zero or null value of that type. SetWebRTCConfig gives
        /// the same value, and the two do not depend on being called in any order.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public VDSError InitVDSWebRTC()
        {
            return default(VDSError);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public VDSError SetWebRTCConfig()
        {
            return default(VDSError);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendVDSAuthTip()
        {
        }

        /// <summary>
        /// Returns true without sending strText anywhere, for any text including null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendText(string strText)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendTip(AirFileArgs args)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendDownloadFile(AirFileArgs args)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendVoipCommand(AirVoipStatus type)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendRemoteControlConnectStatus(AirRemoteSupportConnectStatus status)
        {
            return true;
        }

        /// <summary>
        /// The default of 1 for alert is compiled into each call site. This body ignores alert, so
        /// omitting it or passing any value gives true.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendRemoteSupportDisConnect(int alert = 1)
        {
            return true;
        }

        /// <summary>
        /// The two SendRemoteSupportGesture overloads differ in result. This one returns true,
        /// while the five-argument one below returns default(ExecuteResult). Neither reads the
        /// points, the gesture code or lngDuration.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendRemoteSupportGesture(Point startLocation, int intGesture)
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ExecuteResult SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration, bool isaddon)
        {
            return default(ExecuteResult);
        }

        /// <summary>
        /// The body is empty, so blnEnabled changes nothing that a later call could see.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetRemoteControlEnable(bool blnEnabled)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool SendBroadcastStatus(BroadcastEnum args)
        {
            return true;
        }

        /// <summary>
        /// The property is get-only and reads 0 on every call, the default for int. It has no
        /// setter, so the interval can't be changed through it.
        /// </summary>
        public int HeartbeatIntervalSecs
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return default(int);
            }
        }

        /// <summary>
        /// Nothing is sent, yet HasHeartbeat still reads true.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendHeartbeat()
        {
        }

        /// <summary>
        /// The getter reads true whatever was set, and the setter keeps nothing.
        /// </summary>
        public bool HasHeartbeat
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
            }
        }

        /// <summary>
        /// The signature matches EventHandler, so this method can be attached to an EventHandler
        /// event. Receiving that event does nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void OnRecvFirstImage(object sender, EventArgs e)
        {
        }
    }
}
