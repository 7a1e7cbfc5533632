using System;
using System.Collections.Generic;
using System.Drawing;
using System.Net;
using quameVik.CoreFoundation;
using quameVik.CoreModule;

namespace quameVik.Android
{
    /// <summary>
    /// What the program asks of one connected device: files, media, input, mirroring and remote
    /// support. Implemented by AirMobileData (and its remote-support, cast and USB kinds), AirPCData
    /// and AirMobileDataTestMock; AirDevice.DeviceData holds the instance of a device.
    /// </summary>
    public interface IAirMobileDeviceData
    {
        string DeviceID { get; }
        string DeviceName { get; }
        ExecuteResult ApplyFilePatch(string strFileOnPhone, string strPatch);
        string AskList(AirDevice dev, long lngPhotoLTS, long lngVideoLTS);
        string CancelBackup(AirDevice dev);
        void ClearMobile7bb();
        bool CopyToPhone(string fileOnPC, string strParentPathOnPhone, ref string fileOnPhone, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs args);
        ExecuteResult CreateDirectory(string remoteFolder);
        ExecuteResult DeleteFile(List<string> lstFiles);
        void DeleteFileThread(string devicePath);
        ExecuteResult DeleteImages(List<AndroidFileEntry> lstFiles, List<AndroidFileEntry> lstVideoes, out List<string> lstEmptyGalleryIDs);
        bool DownCompressedImageFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback);
        bool DownFromPhone(AndroidFileEntry info, string fileOnPC, DataTransferEventHandler progressCallback, ref bool blnCancel, DataTransferEventArgs args);
        bool DownFromPhone(string fileOnPhone, string fileOnPC);
        bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback);
        bool DownFromPhone(string fileOnPhone, string fileOnPC, DataTransferEventHandler progressCallback, ref List<string> succeedListFile, ref bool blnCancel, DataTransferEventArgs eArgs);
        DownloadFileFromPhoneState DownloadFile(AirDevice dev, string filePath, string urlDownload, out WebHeaderCollection header, AirFileArgs args, ref HttpWebRequest wbRequest, EventHandler<AirFileArgs> callback);
        bool DownloadThumbnail(string strPath, int intType, long lngLastModify, string strSavePath);
        bool DownloadVideoThumbnail(string id, long lngLastModify, string strSavePath);
        ExecuteResult EnableMicrophone(bool blnEnable);
        ExecuteResult EnableSpeaker(bool blnEnable);
        bool Exists(string path);
        string ExtSDPath { get; }
        AndroidDeviceSummary GetDeviceSummary();
        void GetDeviceSummaryThread();
        ExecuteResult GetDirUploadState(string strPath);
        AndroidFileEntry GetFileInfo(string infoPath);
        AndroidFileEntry GetFileInfo(string infoPath, bool refreshFlag);
        AndroidFileEntry GetFileInfo(string infoPath, out List<AndroidFileEntry> listEntries);
        AndroidFileEntry GetFileInfoFromCache(string strPathWithoutSplash);
        ExecuteResult GetFiles(string path);
        ExecuteResult GetFiles(string infoPath, bool isRefresh);
        AndroidPhotoLibrary GetGalleryFromPath(string strPath);
        AndroidFileEntry GetMediaFromPath(string strPath, AndroidMediaTypes mediaType);
        List<AndroidFileEntry> GetPhotoFromGallery(AndroidPhotoLibrary gallery, bool blnRefresh, out bool blnIsReallyRefresh);
        AndroidFileEntry GetPhotoFromPath(string strPath);
        List<AndroidPhotoLibrary> GetPhotoLibrariesFromDeamonByProvider(bool blnRefresh);
        string GetSDPath();
        List<AndroidFileEntry> GetSingleFileInfo(string filePath, bool blnRefresh);
        AndroidFileEntry GetSingleFileInfoFromCache(string filePath);
        AirCloudUTS GetUTSFromPhone(AirDevice dev);
        AndroidFileEntry GetVideoFromPath(string strPath);
        bool HasExtSDCard { get; }
        bool HasHeartbeat { get; }
        bool HasSDCard { get; }
        int HeartbeatIntervalSecs { get; }
        VDSError InitVDSWebRTC();
        ExecuteResult InstallAPK(string strAPKPath);
        bool IsDownloadCancel { get; }
        bool IsUploadCancel { get; }
        void LinkDevice(AirDevice dev);
        void LinkDevice(AirDevice dev, AirLinkDeviceType linkType);
        void LinkLANVnc(AirDevice dev);
        ExecuteResult MoveFileTo(string strSourceParentPath, string strTargetPath, List<string> lstSourceFileNames, List<string> lstSourceDirs, List<string> lstUris, List<string> lstChildUris, string strDuris, string strDchildUris, bool blnDeleteSource);
        void OnRecvFirstImage(object sender, EventArgs e);
        List<AndroidPhotoLibrary> PhotoGalleries { get; }
        bool PingPhone(AirDevice dev);
        ExecuteResult Rename(string oldPath, string newPath);
        ExecuteResult RestartPhone();
        ExecuteResult Rotate(string strSourceParentPath, int intAspect);
        string SDPath { get; }
        string SendAirCloudConnectStatus(AirDevice dev);
        bool SendAirCloudHeartBeat(AirDevice dev);
        bool SendBroadcastStatus(BroadcastEnum args);
        void SendDown();
        bool SendDownloadFile(AirFileArgs args);
        string SendFileStatus(AirDevice dev, string filePath, int intProgress, int intTotal);
        void SendFunctionKey(AirDevice dev, WebRTCMouseFunctionKey fkKey);
        void SendHeartbeat();
        void SendKeyboard(EventKeyboard typeKeyboard, scEventKeyArgs e);
        bool SendLog(AirDevice dev, int intFeedbackID);
        ExecuteResult SendMouse(MouseEvent args);
        bool SendRemoteControlConnectStatus(AirRemoteSupportConnectStatus status);
        bool SendRemoteSupportDisConnect(int alert);
        ExecuteResult SendRemoteSupportGesture(Point startLocation, Point endLocation, int intGesture, long lngDuration, bool isaddon);
        bool SendRemoteSupportGesture(Point startLocation, int intGesture);
        bool SendText(string strText);
        bool SendTip(AirFileArgs args);
        void SendUp();
        void SendVDSAuthTip();
        bool SendVoipCommand(AirVoipStatus type);
        void SetRemoteControlEnable(bool blnEnabled);
        VDSError SetWebRTCConfig();
        void StartAutoSyncClip();
        void StopAutoSyncClip();
        void StopFileTransfer();
        bool StopWebRTC();
        ExecuteResult SwitchIME(bool blnEnable);
        string UpdateLTS(AirDevice dev, bool isBackupSuccess);
        string m_VideoID { get; }
    }
}
