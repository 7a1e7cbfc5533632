/*
 * Declares a socket-bound statistics and file-transfer collector: per-instance worker thread
 * fields, FIFO task queues and lock objects, plus many static and instance entry points for stat
 * reports such as login, device operations, USB, file management, streaming, crash and log. As
 * written, every method body is empty or returns a constant. Bool methods return true, the
 * JsonObject builders and Instance return null, and void methods do nothing. Most stat kinds come
 * as a pair: a typed overload taking the report fields, and an overload taking one object that
 * returns bool.
 */
using System.Collections.Generic;
using quameVik.CoreFoundation;
using System.Threading;
using System.ServiceProcess;
using System.Management;
using System.Windows.Forms;
using System.Security.Cryptography;
using quameVik.Device;
using NLog;
using NLog.Targets;
using NLog.Config;

namespace quameVik.Android
{
    /// <summary>
    /// Instance members (task adders, push-stat threads, SendPubKeyStat, Stop) need a collector
    /// object, while most Send*Stat members are static and can be called without one.
    /// </summary>
    public class AirDataCollector
    {
        #region Const & Property & Instance

        /// <summary>
        /// A public const is compiled into every referencing assembly, so changing this value needs
        /// those callers rebuilt to see it.
        /// </summary>
        public const int MAX_RETYR = 3;//进行重试的最大次数

        /// <summary>
        /// The constructor body does not assign this, so it keeps its default null.
        /// </summary>
        private AirSocket m_socket;
        /// <summary>
        /// The four Thread fields below are never started by the shown code; each stays null until
        /// something assigns it.
        /// </summary>
        private Thread m_pushStatThread;//监控数据线程
        private Thread m_taskThread;//任务线程
        private Thread m_uploadDataThread;//上传任务线程
        private Thread m_downloadDataThread;//下载任务线程
        /// <summary>
        /// These lock objects belong to each collector, unlike the static _lockFileObj, which is
        /// one object shared by all collectors.
        /// </summary>
        private object _LockUploadTask = new object();
        private object _lockDownloadTask = new object();
        private object m_lockRecord = new object();
        /// <summary>
        /// Queue&lt;T&gt; gives first-in first-out order but is not synchronized by itself, so code
        /// reaching these queues from several threads has to hold a lock around each access.
        /// </summary>
        private Queue<AirDataCollectorFileTansferTask> m_queUploadFile = new Queue<AirDataCollectorFileTansferTask>();
        private Queue<AirDataCollectorCommonTask> m_queCommonTask = new Queue<AirDataCollectorCommonTask>();
        private Queue<AirDataCollectorCommonTask> m_queUpdateStatTask = new Queue<AirDataCollectorCommonTask>();
        private Queue<AirDataCollectorCommonTask> m_queCommonStatTask = new Queue<AirDataCollectorCommonTask>();
        /// <summary>
        /// Static, so one map is shared by every collector in the process; a socket key can map to
        /// at most one collector at a time.
        /// </summary>
        private static Dictionary<AirSocket, AirDataCollector> m_dictInstances = new Dictionary<AirSocket, AirDataCollector>();

        /// <summary>
        /// Static initializer runs once during type initialization, so all collectors share this
        /// single reference from DatebaseInterface._Instance.
        /// </summary>
        private static MultiThreadDownloadDB m_multiThreadDownloadDB = DatebaseInterface._Instance;
        private MultiThreadDownload m_downloadFile;
        /// <summary>
        /// Instance field initializers run before the constructor body, so GetInstance is called
        /// once for each collector created.
        /// </summary>
        private ActionCollectDB m_actionCollectDB = ActionCollectDB.GetInstance();
        private static object _lockFileObj = new object();
        private Thread m_checkingThread;
        private object _lockCheck = new object();
        /// <summary>
        /// Static and shared across collectors, mapping long keys to bool flags.
        /// </summary>
        private static Dictionary<long, bool> _fileDic = new Dictionary<long, bool>();

        /// <summary>
        /// Returns null on every call, so a caller that dereferences the result without a null
        /// check throws NullReferenceException.
        /// </summary>
        public static AirDataCollector Instance()
        {
            return null;
        }

        /// <summary>
        /// Private, so code outside this class cannot construct a collector directly; the empty
        /// body leaves all fields at their initializer values.
        /// </summary>
        private AirDataCollector(AirSocket socket)
        {
        }

        #endregion

        #region Method

        /// <summary>
        /// 新建上传下载任务，传入任务信息，开始进行上传或下载
        /// </summary>
        /// <param name="handler"></param>
        /// <param name="objData"></param>
        public void AddTask(AirDataCollectorTaskHandler handler, object objData)
        {
        }

        /// <summary>
        /// Empty body: the handler and data are not stored, not queued and not run.
        /// </summary>
        public void AddCommonStatTask(AirDataCollectorTaskHandler handler, object objData)
        {
        }

        /// <summary>
        /// Empty body, like AddCommonStatTask; nothing reaches m_queUpdateStatTask from here.
        /// </summary>
        public void AddUpdateStatTask(AirDataCollectorTaskHandler handler, object objData)
        {
        }

        /// <summary>
        /// 发送拷贝图片相关信息
        /// </summary>
        /// <param name="item"></param>
        public void SendData(MultiThreadDownloadItemInfo item)
        {
        }

        /// <summary>
        /// Parameterless void signature that fits ThreadStart, like CommonTask, UploadDataTask and
        /// DownloadDataTask below.
        /// </summary>
        private void PushStatTask()
        {
        }

        private void CommonTask()
        {
        }

        private void UploadDataTask()
        {
        }

        private void DownloadDataTask()
        {
        }

        /// <summary>
        /// Has the (sender, args) shape of an event handler for AirFileArgs; the empty body ignores
        /// both.
        /// </summary>
        private void OnFileTransferProgress(object sender, AirFileArgs e)
        {
        }

        /// <summary>
        /// Event-handler shape for MultiThreadDownloadCompletedEventArgs; ignores the completion
        /// data.
        /// </summary>
        private void OnDownloadCompleted(object sender, MultiThreadDownloadCompletedEventArgs e)
        {
        }

        /// <summary>
        /// 停止后台数据推送和监控
        /// </summary>
        public void Stop()
        {
        }

        public void StopCommonTask()
        {
        }

        /// <summary>
        /// Reports success for any lstStatItems, null included, without sending anything.
        /// </summary>
        public bool SendPushStat(List<JsonObject> lstStatItems)
        {
            return true;
        }


        /// <summary>
        /// Returns null for every argument combination, so no JsonObject is built from dictPush or
        /// dictMsg.
        /// </summary>
        public JsonObject AddReceiveMsgPushStat(JsonObject dictPush, JsonObject dictMsg, AirPushState pushState, string strErrorInfo, int intPackageLength, string strUserID)
        {
            return null;
        }


        /// <summary>
        /// Like AddReceiveMsgPushStat, returns null whatever the message, body or state passed.
        /// </summary>
        public JsonObject AddSendMsgPushStat(JsonObject dictMsg, JsonObject dictBody, AirPushState pushState, string strErrorInfo, int intErrorCode, string strToDeviceID)
        {
            return null;
        }

        /// <summary>
        /// Private with an empty body, so the JsonObject passed in is discarded.
        /// </summary>
        private void InsertPushStat(JsonObject jobj)
        {

        }


        /// <summary>
        /// Empty body: no thread is created, whatever the value of blnMustSend.
        /// </summary>
        public void StartPushStatThread(bool blnMustSend)
        {
        }

        /// <summary>
        /// Its single object parameter fits ParameterizedThreadStart.
        /// </summary>
        private void PushStatThread(object objPara)
        {
        }

        /// <summary>
        /// Object overload returning true; the typed overload below has the same name but separate
        /// parameters.
        /// </summary>
        public static bool SendPCStartUpStat(object objInfo)
        {
            return true;
        }


        /// <summary>
        /// 发送电视模式启动统计信息
        /// </summary>
        /// <param name="lngStartUpTime">启动时间</param>
        /// <param name="lngUsingDuration">使用时长</param>
        /// <param name="strType">电视模式类型，3D、4K或默认类型，默认类型不用到</param>
        /// <param name="lngEndTime">使用结束电视模式时间</param>
        public static bool SendPCStartUpStat(long lngStartUpTime, long lngUsingDuration, string strType, long lngEndTime)
        {
            // Returns true for any start-up time, duration, type or end time.
            return true;
        }


        /// <summary>
        /// Treats every result string, null included, as a success.
        /// </summary>
        public static bool IsStatSuccess(string strResult)
        {
            return true;
        }

        /// <summary>
        /// 发送是否需要做认证统计信息
        /// </summary>
        /// <param name="strDeviceID"></param>
        /// <param name="sendState"></param>
        /// <param name="strErrorInfo"></param>
        /// <param name="strNote"></param>
        public void SendPubKeyStat(string strDeviceID, string strUserID, AirSendPubKeyState sendState, string strErrorInfo, string strNote, string strPubKey)
        {
        }


        /// <summary>
        /// Typed login overload with an empty body; the object overload below is a separate method
        /// and is not called from here.
        /// </summary>
        public static void SendPCLoginStat(string strConnectType, string strCode, string strUserID, string strDeviceID, string strSessionToken, string strMail, string strLoginTpType, double dblSigninTime, double dblSocketTime)
        {
        }


        /// <summary>
        /// 发送统计数据
        /// </summary>
        /// <param name="objPara"></param>
        /// <returns></returns>
        public static bool SendPCLoginStat(object objPara)
        {
            // Returns true whatever objPara holds.
            return true;
        }

        /// <summary>
        /// Returns true for any objPara.
        /// </summary>
        public static bool SendLinkDeviceStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// 发送错误统计数据
        /// </summary>
        /// <param name="objPara"></param>
        /// <returns></returns>
        public static bool SendErrorStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// 发送PC升级，工具集升级相关统计信息，每次发送一条
        /// </summary>
        /// <param name="stepCode"></param>
        /// <param name="user"></param>
        /// <param name="strDrrDesc"></param>
        public static void SendUpdateStat(AirErrorCode stepCode, AirUser user, string strDrrDesc)
        {

        }





        /// <summary>
        /// 发送USB线相关的统计信息，统一使用此方式发送统计信息
        /// </summary>
        /// <param name="stepCode"></param>
        /// <param name="dev"></param>
        /// <param name="device"></param>
        public static void SendUSBStat(AirErrorCode stepCode, UsbDevice dev, AirDevice device)
        {
        }

        /// <summary>
        /// 发送设备操作相关的统计信息，统一使用此方式发送统计信息
        /// </summary>
        public static void SendDeviceOpStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote)
        {
        }

        /// <summary>
        /// 发送设备操作相关的统计信息，统一使用此方式发送统计信息
        /// </summary>
        public static void SendDeviceOpStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, bool blnIsUpdateStat)
        {
        }

        /// <summary>
        /// Object overload of the device-operation stat; the two typed overloads above differ only
        /// by the extra blnIsUpdateStat flag.
        /// </summary>
        public static bool SendDeviceOpStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// 发送iCloud相关的统计信息，统一使用此方式发送统计信息
        /// </summary>
        public static void SendAirCloudStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, int intFromType)
        {

        }


        /// <summary>
        /// Returns true for any objPara, like the other object overloads.
        /// </summary>
        public static bool SendAirCloudStat(object objPara)
        {
            return true;
        }


        public static void SendAirIMEStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, string strStartId, string strDuration)
        {

        }

        /// <summary>
        /// Returns true regardless of objPara.
        /// </summary>
        public static bool SendAirIMEStat(object objPara)
        {
            return true;
        }


        /// <summary>
        /// Empty body; the push, account, device IDs and type are not recorded.
        /// </summary>
        public static void SendPushClickStat(string strPushID, string strAccountID, string strDeviceID, string strType)
        {
            
        }

        /// <summary>
        /// Private, and returns true for any argument.
        /// </summary>
        private static bool IsThreadsingExit(object a)
        {
            return true;
        }

        /// <summary>
        /// 发送PC死机统计
        /// </summary>
        public static void SendPCSysCrashStat( )
        {

        }

        /// <summary>
        /// 发送PC日志统计
        /// </summary>
        public static void SendPCLogStat(string strContent, string strAccountID, string strDeviceID, AirModelKey model, AirLogLevel level, string strFunctionName, long lngEventTime)
        {

        }

        /// <summary>
        /// Private, so only code inside this class can reach this object overload; returns true.
        /// </summary>
        private static bool SendPCLogStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// 文件管理统计：
        /// </summary>
        /// <param name="blnIsUpload"></param>
        /// <param name="strStatus"></param>
        /// <param name="user"></param>
        /// <param name="dev"></param>
        /// <param name="blnIsRemote"></param>
        /// <param name="lngFileSize"></param>
        /// <param name="lngTransferSize"></param>
        /// <param name="lngCostTime"></param>
        /// <param name="lngUploadTime"></param>
        /// <param name="strFileName"></param>
        /// <param name="strErrorInfo"></param>
        /// <param name="stepCode"></param>
        /// <param name="strPhonePath"></param>
        /// <param name="strPCPath"></param>
        public static void SendFileManagementStat(bool blnIsUpload, string strStatus, AirUser user, AirDevice dev, bool blnIsRemote, long lngFileSize, long lngTransferSize, long lngCostTime, long lngUploadTime, string strFileName, string strErrorInfo, int stepCode, string strPhonePath, string strPCPath)
        {

        }


        /// <summary>
        /// The upload and download overloads each return true, so the result never tells the caller
        /// which direction was taken.
        /// </summary>
        public static bool SendFileManagementUploadStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// Returns true regardless of objPara.
        /// </summary>
        public static bool SendFileManagementDownloadStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// 命令行登录方式：
        /// </summary>
        /// <param name="strStatus"></param>
        /// <param name="strCode"></param>
        /// <param name="strUserID"></param>
        /// <param name="strDeviceID"></param>
        /// <param name="strSessionToken"></param>
        /// <param name="strMail"></param>
        /// <param name="strLoginTpType"></param>
        /// <param name="dblSigninTime"></param>
        /// <param name="dblSocketTime"></param>
        /// <param name="strCountry"></param>
        public static void SendClientLoginStat(string strStatus, string strCode, string strUserID, string strDeviceID, string strSessionToken, string strMail, string strLoginTpType, double dblSigninTime, double dblSocketTime, string strCountry, string strErrInfo)
        {

        }

        /// <summary>
        /// Returns true for any objPara.
        /// </summary>
        public static bool SendClientLoginStat(object objPara)
        {
            return true;
        }

        public static void SendScreenshotStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, long lngSpentTime)
        {

        }

        /// <summary>
        /// Returns true regardless of objPara.
        /// </summary>
        public static bool SendScreenshotStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// Takes VDSError for stepCode, where the screenshot and USB variants take AirErrorCode.
        /// </summary>
        public static void SendCameraStat(string strType, bool blnResult, VDSError stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, long lngSpentTime)
        {

        }

        public static bool SendCameraStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// Same parameter shape as SendCameraStat, also with VDSError.
        /// </summary>
        public static void SendAirMirrorStat(string strType, bool blnResult, VDSError stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, long lngSpentTime)
        {

        }

        /// <summary>
        /// Returns true for any objPara.
        /// </summary>
        public static bool SendAirMirrorStat(object objPara)
        {
            return true;
        }


        public static void SendUpgradeStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote)
        {

        }

        /// <summary>
        /// Returns true regardless of objPara.
        /// </summary>
        public static bool SendUpgradeStat(object objPara)
        {
            return true;
        }


        /// <summary>
        /// 发送USB一线通统计：
        /// </summary>
        public static void SendUSBStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote)
        {

        }

        /// <summary>
        /// Object overload beside two typed SendUSBStat overloads, one taking UsbDevice and one
        /// taking the operation fields; returns true.
        /// </summary>
        public static bool SendUSBStat(object objPara)
        {
            return true;
        }


        /// <summary>
        /// Returns true for any device, socket, status or error values.
        /// </summary>
        public static bool SendRemoteSupportUseLog(AirDevice aDevice, AirSocket aSocket, int intStatus, int intErrorCode, string strErrorMsg)
        {
            return true;
        }

        public static void SendBizNodeUse(long lngDuration)
        {

        }

        /// <summary>
        /// Returns true regardless of objPara.
        /// </summary>
        public static bool SendBizNodeUse(object objPara)
        {
            return true;
        }


        /// <summary>
        /// 发送Airmirror退出统计信息
        /// </summary>
        /// <param name="info"></param>
        public static void SendBizAirMirrorExit(AirMirrorExitInfo info)
        {

        }

        /// <summary>
        /// Private overload; the public SendBizAirMirrorExit(AirMirrorExitInfo) has an empty body
        /// and does not call it.
        /// </summary>
        private static bool SendBizAirMirrorExit(object objPara)
        {
            return true;
        }

        /// <summary>
        /// Airplay流统计信息
        /// </summary>
        public static void SendStreamingStat(AirStreamInfo info)
        {

        }

        /// <summary>
        /// Returns true for any objPara.
        /// </summary>
        public static bool SendStreamingStat(object objPara)
        {
            return true;
        }

        /// <summary>
        /// 发送PC客户端Airplay中弹出的控制菜单弹出的个数
        /// </summary>
        public static void SendControlStat(AirStreamInfo info)
        {

        }

        /// <summary>
        /// Returns true regardless of objPara.
        /// </summary>
        public static bool SendControlStat(object objPara)
        {
            return true;
        }

        #endregion
    }
}
