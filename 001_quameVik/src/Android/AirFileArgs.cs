/*
 * Carries the state of one file transfer or file operation between the code that performs it and
 * the handlers of its events. It groups identity (ID, BatchID, Device), message and target kinds,
 * status and a cancel flag, byte counts and speed, and the local path and name. It also holds
 * cloud upload data such as token, key, URL, part lists and per-service init and block results,
 * plus an error code and text. Every member except Progress is a plain read-write wrapper over a
 * private field, so any holder of the object can change it. Progress is recomputed from
 * RecieveSize and TotalSize on each read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using quameVik.Device;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    public partial class AirFileArgs: EventArgs
    {
        private string id;
        private long batchID;
        private AirDevice device;
        private AirFileMsg msgType;
        private AirTargetType targetType;
        private TaskState status;
        private bool cancel;
        /// <summary>
        /// No constructor creates the lists in FailList, PartEtags or QiniuInfo, so they are null
        /// until a caller assigns one.
        /// </summary>
        private List<string> failList;
        private long recieveSize;
        private long totalSize;
        private long speed;
        private string filePath;
        private string name;
        private string uploadID;
        private bool isSend;
        private string token;
        private string key;
        private string type;
        private string url;
        private string thumbnail;
        private bool isLAN;
        private bool retry;
        private bool needauth;
        private bool isConn;
        private bool direct;
        private bool ext;
        /// <summary>
        /// Until StartTime is assigned, this holds DateTime.MinValue, the default for DateTime.
        /// </summary>
        private DateTime start;
        private int costTime;
        private AirCloudTranferSetting setting;
        private bool isFinal;
        private AirTransferFrom transferFrom;
        private bool hasPassVerify;
        private List<string> partEtags;
        private S3MultplePartInitInfo s3Info;
        private List<BlkputRet> qiniuInfo;
        private string qiniuToken;
        private string errMsg;
        private bool isBlock;
        private AirFileTransferStartForm startForm;
        private int feedbackID;
        private int errCode;
        private string md5;
        private JsonObject uploadAuthData;
        private string pushTaskID;
        private JsonObject headerSet;
        private bool needUpload;
        private bool recursiveDelete;
        private long expireTime;
        private int duration;
        private string multpleInfo;
        private TipInfo tipInfo;

        public string ID
        {
            set { id = value; }
            get { return id; }
        }

        public long BatchID
        {
            set { batchID = value; }
            get { return batchID; }
        }

        public AirDevice Device 
        {
            set { device = value; }
            get { return device; }
        }

        public AirFileMsg MsgType
        {
            set { msgType = value; }
            get { return msgType; }
        }

        public AirTargetType TargetType
        {
            set { targetType = value; }
            get { return targetType; }
        }

        public TaskState Status 
        {
            set { status = value; }
            get { return status; }
        }

        /// <summary>
        /// Cancel is only a stored flag; setting it changes no other field.
        /// </summary>
        public bool Cancel 
        {
            set { cancel = value; }
            get { return cancel; }
        }

        /// <summary>
        /// Only the device is set. MsgType keeps its enum default, and every other field keeps its
        /// type default until assigned.
        /// </summary>
        public AirFileArgs(AirDevice dev) 
        {
            device = dev;
        }

        public AirFileArgs(AirDevice dev, AirFileMsg msg) 
        {
            device = dev;
            msgType = msg;
        }

        public List<string> FailList
        {
            set { failList = value; }
            get { return failList; }
        }

        public long RecieveSize
        {
            set { recieveSize = value; }
            get { return recieveSize; }
        }

        public long TotalSize
        {
            set { totalSize = value; }
            get { return totalSize; }
        }

        public long Speed
        {
            set { speed = value; }
            get { return speed; }
        }

        public int Progress 
        {
            // Returns a whole percentage from 0 to 100. The guard returns 0 when TotalSize is zero
            // or negative, or RecieveSize is negative, so no ratio is formed from a zero total.
            // For example, 750 of 1000 gives 0.75 and so 75, while 1500 of 1000 gives 1.5, which
            // is clamped to 1.0 and gives 100. The int cast truncates, so 999 of 1000 gives 99,
            // and 100 appears only once RecieveSize reaches TotalSize.
            get 
            {
                if (TotalSize > 0 && RecieveSize >= 0) 
                {
                    double pro = (double)RecieveSize / (double)TotalSize;
                    pro = Math.Min(pro, 1.0);
                    pro = Math.Max(pro, 0.0);
                    return (int)(pro * 100.0);
                }
                return 0;
            }
        }

        public string FilePath
        {
            set { filePath = value; }
            get { return filePath; }
        }

        public string Name 
        {
            set { name = value; }
            get { return name; }
        }

        /// <summary>
        /// UploadID is stored apart from ID and PushTaskID; setting one does not change the others.
        /// </summary>
        public string UploadID
        {
            set { uploadID = value; }
            get { return uploadID; }
        }

        public bool IsSend 
        {
            set { isSend = value; }
            get { return isSend; }
        }

        /// <summary>
        /// CloudToken, CloudKey, CloudType and CloudURL store into fields named token, key, type
        /// and url, so search by both names when tracing a value.
        /// </summary>
        public string CloudToken
        {
            set { token = value; }
            get { return token; }
        }

        public string CloudKey
        {
            set { key = value; }
            get { return key; }
        }

        public string CloudType
        {
            set { type = value; }
            get { return type; }
        }

        public string CloudURL
        {
            set { url = value; }
            get { return url; }
        }

        public string ThumbnailURL
        {
            set { thumbnail = value; }
            get { return thumbnail; }
        }

        public bool IsLAN
        {
            set { isLAN = value; }
            get { return isLAN; }
        }

        public bool IsRetry
        {
            set { retry = value; }
            get { return retry; }
        }

        public bool NeedAuth
        {
            set { needauth = value; }
            get { return needauth; }
        }

        /// <summary>
        /// IsSocketConnected, IsDirectory and IsExtSD are backed by the fields isConn, direct and
        /// ext.
        /// </summary>
        public bool IsSocketConnected
        {
            set { isConn = value; }
            get { return isConn; }
        }

        public bool IsDirectory 
        {
            set { direct = value; }
            get { return direct; }
        }

        public bool IsExtSD
        {
            set { ext = value; }
            get { return ext; }
        }

        public DateTime StartTime
        {
            set { start = value; }
            get { return start; }
        }

        public int AuthCostTime
        {
            set { costTime = value; }
            get { return costTime; }
        }

        public AirCloudTranferSetting CloudSetting
        {
            get { return setting; }
            set { setting = value; }
        }

        public bool IsFinal
        {
            set { isFinal = value; }
            get { return isFinal; }
        }

        public AirTransferFrom TransferFrom
        {
            set { transferFrom = value; }
            get { return transferFrom; }
        }

        public bool HasPassVerify
        {
            set { hasPassVerify = value; }
            get { return hasPassVerify; }
        }

        /// <summary>
        /// The setter keeps the caller's list reference rather than a copy, so later changes to
        /// that list show through PartEtags.
        /// </summary>
        public List<string> PartEtags
        {
            set { partEtags = value; }
            get { return partEtags; }
        }

        public S3MultplePartInitInfo S3Info
        {
            set { s3Info = value; }
            get { return s3Info; }
        }

        public List<BlkputRet> QiniuInfo
        {
            set { qiniuInfo = value; }
            get { return qiniuInfo; }
        }

        /// <summary>
        /// QiniuToken has its own field, separate from CloudToken; setting one leaves the other
        /// unchanged.
        /// </summary>
        public string QiniuToken
        {
            set { qiniuToken = value; }
            get { return qiniuToken; }
        }

        public string ErrMsg
        {
            set { errMsg = value; }
            get { return errMsg; }
        }

        public bool IsBlock
        {
            set { isBlock = value; }
            get { return isBlock; }
        }

        public AirFileTransferStartForm StartForm
        {
            set { startForm = value; }
            get { return startForm; }
        }

        public int FeedbackID
        {
            set { feedbackID = value; }
            get { return feedbackID; }
        }

        /// <summary>
        /// ErrCode defaults to 0 and ErrMsg to null, and neither setter changes the other.
        /// </summary>
        public int ErrCode
        {
            set { errCode = value; }
            get { return errCode; }
        }

        /// <summary>
        /// Holds whatever string is assigned; no hash is computed here.
        /// </summary>
        public string MD5 
        {
            set { md5 = value; }
            get { return md5; }
        }

        /// <summary>
        /// UploadAuthData and HeaderSet keep the assigned JsonObject references, so changes made
        /// through the caller's reference or through this property are shared.
        /// </summary>
        public JsonObject UploadAuthData
        {
            set { uploadAuthData = value; }
            get { return uploadAuthData; }
        }

        public string PushTaskID
        {
            set { pushTaskID = value; }
            get { return pushTaskID; }
        }

        public JsonObject HeaderSet
        {
            set { headerSet = value; }
            get { return headerSet; }
        }

        public bool NeedUpload
        {
            set { needUpload = value; }
            get { return needUpload; }
        }

        public bool IsRecursiveDelete
        {
            set { recursiveDelete = value; }
            get { return recursiveDelete; }
        }

        /// <summary>
        /// Backed by the field expireTime; no unit or conversion is applied here.
        /// </summary>
        public long CloudExpire
        {
            set { expireTime = value; }
            get { return expireTime; }
        }

        public int Duration
        {
            set { duration = value; }
            get { return duration; }
        }

        /// <summary>
        /// Backed by the field multpleInfo and kept as an unparsed string.
        /// </summary>
        public string MultplePartInfo
        {
            set { multpleInfo = value; }
            get { return multpleInfo; }
        }

        /// <summary>
        /// This property has the same name as its type, TipInfo; inside this class, C# resolves the
        /// name to the type or the property by context.
        /// </summary>
        public TipInfo TipInfo 
        {
            set { tipInfo = value; }
            get { return tipInfo; }
        }
    }
}
