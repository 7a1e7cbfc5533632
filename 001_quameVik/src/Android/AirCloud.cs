namespace quameVik.Android
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Net;
    using System.Threading;
    using System.Timers;
    using NUnit.Framework;
    using quameVik.CoreFoundation;

    /// <summary>
    /// AirCloud.
    /// </summary>
    public class AirCloud
    {
        /// <summary>
        /// Asks the UTS.
        /// </summary>
        public static string URL_AIRCLOUD_ASK_UTS = "/aircloud/ask/uts";

        /// <summary>
        /// Requests an LTS update.
        /// </summary>
        public static string URL_AIRCLOUD_REQUEST_UPDATE_LTS = "/aircloud/request/update/lts";

        /// <summary>
        /// Asks the list.
        /// </summary>
        public static string URL_AIRCLOUD_ASK_LIST = "/aircloud/ask/list";

        /// <summary>
        /// Asks the file.
        /// </summary>
        public static string URL_AIRCLOUD_ASK_FILE = "/aircloud/ask/file";

        /// <summary>
        /// The file status.
        /// </summary>
        public static string URL_AIRCLOUD_FILE_STATUS = "/aircloud/file/status";

        /// <summary>
        /// The connect status.
        /// </summary>
        public static string URL_AIRCLOUD_CONNECT_STATUS = "/aircloud/connect/status";

        /// <summary>
        /// The cancel request.
        /// </summary>
        public static string URL_AIRCLOUD_Cancel = "/aircloud/ask/cancel";

        /// <summary>
        /// The socket.
        /// </summary>
        private readonly AirSocket socket;
     
        /// <summary>
        /// The type.
        /// </summary>
        private AirCloudType type;
     
        /// <summary>
        /// The is cancel.
        /// </summary>
        private bool isCancel;

        /// <summary>
        /// The progress.
        /// </summary>
        private int progress;

        /// <summary>
        /// The down load size.
        /// </summary>
        private long downLoadSize;

        /// <summary>
        /// The last progress.
        /// </summary>
        private int lastProgress;

        /// <summary>
        /// The device.
        /// </summary>
        private AirDevice device;

        /// <summary>
        /// The local path.
        /// </summary>
        private string localPath;

        /// <summary>
        /// The last complete time.
        /// </summary>
        private long lastCompleteTime;

        /// <summary>
        /// The last complete size.
        /// </summary>
        private long lastCompleteSize;

        /// <summary>
        /// The data.
        /// </summary>
        private IAirMobileDeviceData data;

        /// <summary>
        /// The last setting.
        /// </summary>
        private IAirCloudSettingFile lastSetting;

        /// <summary>
        /// The local file system.
        /// </summary>
        private IAirFileSystem localFileSystem;

        /// <summary>
        /// The stat.
        /// </summary>
        private IAirStat stat;

        /// <summary>
        /// The time stamp helper.
        /// </summary>
        private ITimeStampHelper timeStampHelper;

        /// <summary>
        /// The type of from.
        /// </summary>
        private AirCloudFromType fromType;

        /// <summary>
        /// The uts.
        /// </summary>
        private long uts;

        /// <summary>
        /// The device md5.
        /// </summary>
        private string deviceMd5;

        /// <summary>
        /// The file args.
        /// </summary>
        private AirFileArgs fileArgs;

        /// <summary>
        /// The cancel request.
        /// </summary>
        private HttpWebRequest cancelRequest;

        /// <summary>
        /// The down count.
        /// </summary>
        private int downCount;

        /// <summary>
        /// The last down count.
        /// </summary>
        private int lastDownCount;

        /// <summary>
        /// The last count of the comple.
        /// </summary>
        private long lastCompleCount;

        /// <summary>
        /// The last complete time stamp.
        /// </summary>
        private long lastCompleTimeStamp;

        /// <summary>
        /// The heart beat timer.
        /// </summary>
        private System.Timers.Timer heartBeatTimer;

        /// <summary>
        /// The has request update lt.
        /// </summary>
        private bool hasRequestUpdateLT;

        /// <summary>
        /// The has started.
        /// </summary>
        private bool hasStarted = false;

        /// <summary>
        /// Gets or sets the size of the down loaded.
        /// </summary>
        /// <value>The size of the down loaded.</value>
        public long DownloadedSize { get; set; }

        /// <summary>
        /// Gets the last total.
        /// </summary>
        /// <value>The last total.</value>
        public int LastTotal { get; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is running.
        /// </summary>
        /// <value><c>true</c> if this instance is running; otherwise, <c>false</c>.</value>
        public bool IsRunning { get; set; }

        /// <summary>
        /// Gets or sets the progress.
        /// </summary>
        /// <value>The progress.</value>
        public int Progress { get; set; }

        /// <summary>
        /// Gets or sets the total.
        /// </summary>
        /// <value>The total.</value>
        public int Total { get; set; }

        /// <summary>
        /// Gets or sets the device.
        /// </summary>
        /// <value>The device.</value>
        public AirDevice Device { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="AirCloud"/> class.
        /// </summary>
        /// <param name="dev">Dev.</param>
        /// <param name="deviceData">Device data.</param>
        /// <param name="settingFile">Setting file.</param>
        /// <param name="fileSystem">File system.</param>
        /// <param name="stat">Stat.</param>
        /// <param name="timeStampHelper">Time stamp helper.</param>
        public AirCloud(AirDevice dev, IAirMobileDeviceData deviceData, IAirCloudSettingFile settingFile, IAirFileSystem fileSystem, IAirStat stat, ITimeStampHelper timeStampHelper)
        {
            
        }

        /// <summary>
        /// Gets or sets the air cloud backup path.
        /// </summary>
        /// <value>The air cloud backup path.</value>
        public string AirCloudBackupPath { get; set; }

        /// <summary>
        /// Gets the settings file.
        /// </summary>
        /// <value>The settings file.</value>
        public string SettingsFile { get; }

        /// <summary>
        /// Gets the last complete time.
        /// </summary>
        /// <value>The last complete time.</value>
        public DateTime LastCompleteTime { get; }

        /// <summary>
        /// Gets the last comple time stamp.
        /// </summary>
        /// <value>The last comple time stamp.</value>
        public long LastCompleTimeStamp { get; }

        /// <summary>
        /// Gets the last complete size.
        /// </summary>
        /// <value>The last complete size.</value>
        public long LastCompleteSize { get; }

        /// <summary>
        /// Gets the last count of the comple.
        /// </summary>
        /// <value>The last count of the comple.</value>
        public long LastCompleCount { get; }

        /// <summary>
        /// Gets or sets the uts.
        /// </summary>
        /// <value>The uts.</value>
        public long UTS { get; set; }

        /// <summary>
        /// Gets or sets the video uts.
        /// </summary>
        /// <value>The video uts.</value>
        public long VideoUTS { get; set; }

        /// <summary>
        /// Gets or sets the state.
        /// </summary>
        /// <value>The state.</value>
        public AirCloudType State { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance has started.
        /// </summary>
        /// <value><c>true</c> if this instance has started; otherwise, <c>false</c>.</value>
        public bool HasStarted { get; set; }

        /// <summary>
        /// Start the specified uts and fromType.
        /// </summary>
        /// <param name="uts">Uts.</param>
        /// <param name="fromType">From type.</param>
        public void Start(AirCloudUTS uts, AirCloudFromType fromType)
        {
            
        }

        /// <summary>
        /// Cancel the specified fromType.
        /// </summary>
        /// <param name="fromType">From type.</param>
        public void Cancel(AirCloudFromType fromType)
        {
            
        }

        /// <summary>
        /// Stop this instance.
        /// </summary>
        public void Stop()
        {
            
        }

        /// <summary>
        /// 检查数据状态
        /// </summary>
        public void VerifySetting()
        {
            
        }

        /// <summary>
        /// 开始备份
        /// </summary>
        public void startBackup()
        {
            
        }

        /// <summary>
        /// Downloads the content.
        /// </summary>
        /// <returns><c>true</c>, if the content was downloaded, <c>false</c> otherwise.</returns>
        /// <param name="dev">Dev.</param>
        /// <param name="filePath">File path.</param>
        /// <param name="type">Type.</param>
        private bool DownloadContent(JsonObject dev, string filePath, AirCloudItem type)
        {
            
            // Every call reports success, whatever device, path or item is passed, so a caller
            // checking the result never sees a failed download.
            return true;
        }

        /// <summary>
        /// Calculates the size of the upload and down load.
        /// </summary>
        /// <param name="type">Item.</param>
        /// <param name="upLoadSize">Upload size.</param>
        /// <param name="downLoadSize">Down load size.</param>
        private static void CalculateUploadAndDownloadSize(AirCloudItem type, ref long upLoadSize, ref long downLoadSize)
        {
            
        }

        /// <summary>
        /// Calculates the size of the in direction check file.
        /// </summary>
        /// <param name="json">Json object.</param>
        /// <param name="upLoadSize">Upload size.</param>
        /// <param name="downLoadSize">Down load size.</param>
        private static void CalculateCheckFileSize(JsonObject json, long upLoadSize, long downLoadSize)
        {
            
        }

        /// <summary>
        /// Gets the check info of the directory set.
        /// </summary>
        /// <returns>The set check info.</returns>
        /// <param name="json">Json object.</param>
        private static List<AirCloudItem> GetDirSetCheckInfo(JsonObject json)
        {
            
            // Callers get null, not an empty list, so iterating over the result without a null
            // check throws.
            return null;
        }

        /// <summary>
        /// Updates the sizes from the specified json object.
        /// </summary>
        /// <param name="totalSize">Total size.</param>
        /// <param name="lastTotalSize">Last total size.</param>
        /// <param name="json">Json object.</param>
        /// <param name="value">File type.</param>
        private static long UpdateSize(ref long totalSize, ref long lastTotalSize, JsonObject json, AirFileType value)
        {
            
            // The result is always zero. The ref arguments totalSize and lastTotalSize are left as
            // the caller passed them.
            return 0L;
        }

        /// <summary>
        /// Updates the status of the specified item.
        /// </summary>
        /// <param name="json">Json object.</param>
        /// <param name="size">Size.</param>
        /// <param name="value">Value.</param>
        /// <param name="status">Status.</param>
        private void UpdateItemStatus(JsonObject json, long size, AirCloudItem value, string status)
        {
            
        }

        /// <summary>
        /// Requests the download of a file.
        /// </summary>
        /// <returns><c>true</c>, if the download was requested, <c>false</c> otherwise.</returns>
        /// <param name="backupFileInfo">Backup file info.</param>
        /// <param name="value">Item.</param>
        /// <param name="filePath">File path.</param>
        private bool RequestDownloadFile(AirCloudBackupFileInfo backupFileInfo, AirCloudItem value, string filePath)
        {
            
            // Every call reports the download as requested, whatever the backup info, item or
            // path.
            return true;
        }

        /// <summary>
        /// Called when the connection is asked.
        /// </summary>
        /// <param name="cloudManager">Cloud manager.</param>
        /// <param name="status">Status.</param>
        private void OnAskConnect(AirCloudManager cloudManager, bool status)
        {
            
        }

        /// <summary>
        /// 数据更新状态
        /// </summary>
        /// <param name="progress">Progress.</param>
        private void OnDataUpdated(string progress)
        {
            
        }

        /// <summary>
        /// Starts the backup file.
        /// </summary>
        private void StartBackupFile()
        {
            
        }

        /// <summary>
        /// Starts the download file.
        /// </summary>
        /// <param name="backupList">Backup list.</param>
        private void StartDownloadFile(object backupList)
        {
            
        }

        /// <summary>
        /// Verifies the pc setting.
        /// </summary>
        public void VerifiedPCSetting()
        {
            
        }

        /// <summary>
        /// Downloads an item from the phone.
        /// </summary>
        /// <returns>The download state.</returns>
        /// <param name="type">Type.</param>
        /// <param name="backUpDirLength">Backup directory length.</param>
        /// <param name="filePath">File path.</param>
        /// <param name="backupFireInfo">Backup file info.</param>
        /// <param name="md5">Md5 value.</param>
        private DownloadFileFromPhoneState DownloadItemFromPhone(AirCloudItem type, int backUpDirLength, string filePath, AirCloudBackupFileInfo backupFireInfo, out string md5)
        {
            // An out parameter must be assigned on every path. Here md5 is always null, so callers
            // must not compare or hash it without a null check.
            md5 = null;
            // The state is always DownloadFileFromPhone_Success, so failure branches in callers
            // never run from this method.
            return DownloadFileFromPhoneState.DownloadFileFromPhone_Success;
        }

        /// <summary>
        /// Downloads a file from the phone.
        /// </summary>
        /// <returns>The download state.</returns>
        /// <param name="dev">Dev.</param>
        /// <param name="md5Value">Md5 value.</param>
        /// <param name="backupFile">Backup file.</param>
        /// <param name="webHeaders">Web headers.</param>
        private DownloadFileFromPhoneState DownloadFileFromPhone(AirDevice dev, string md5Value, string backupFile, out WebHeaderCollection webHeaders)
        {
            // The out headers are always null, so callers cannot read response headers from them
            // without a null check.
            webHeaders = null;
            // Success is returned for any device, hash and backup file, including null arguments.
            return DownloadFileFromPhoneState.DownloadFileFromPhone_Success;
        }

        /// <summary>
        /// Determine whether this instance has cancel.
        /// </summary>
        /// <returns><c>true</c> if this instance has cancel; otherwise, <c>false</c>.</returns>
        private bool HasCancel()
        {
            
            // This always returns true, so every caller that asks whether the run was cancelled is
            // told it was.
            return true;
        }

        /// <summary>
        /// 获取要备份的本地文件
        /// </summary>
        /// <returns>The backup files.</returns>
        /// <param name="isBackup">If set to <c>true</c> is backup.</param>
        private string GetBackupFiles(bool isBackup)
        {
            
            // Null is returned for both values of isBackup, so callers that build paths from the
            // result need a null check.
            return null;
        }

        /// <summary>
        /// 转化Ts方式
        /// </summary>
        /// <returns>The size time string.</returns>
        /// <param name="size">Size.</param>
        /// <param name="time">Time.</param>
        private string GetSizeTimeString(long size, long time)
        {
            
            // Null is returned for any size and time, including zero. Concatenating it yields an
            // empty string, but calling a method on it throws.
            return null;
        }

        /// <summary>
        /// Updates the lts.
        /// </summary>
        /// <returns>The lts.</returns>
        /// <param name="jsonObject">Json object.</param>
        /// <param name="path">Path.</param>
        private AirCloudLTS UpdateLTS(out JsonObject jsonObject, string path)
        {
            // The out JSON object is always null, so callers must not read fields from it.
            jsonObject = null;
            // No LTS object is produced for any path, so the result needs a null check before use.
            return null;
        }

        /// <summary>
        /// Updates the uts.
        /// </summary>
        private AirCloudUTS UpdateUTS()
        {
            
            // Null is returned, so any code that reads a timestamp from the result must check for
            // null first.
            return null;
        }

        /// <summary>
        /// Backup this instance.
        /// </summary>
        private void Backup()
        {
            
        }

        /// <summary>
        /// Restore the specified path.
        /// </summary>
        /// <param name="path">Path.</param>
        private void Restore(string path)
        {
            
        }

        /// <summary>
        /// Clear the specified path.
        /// </summary>
        /// <param name="path">Path.</param>
        private void Clear(string path)
        {
            
        }

        /// <summary>
        /// Called on an error.
        /// </summary>
        /// <param name="mcode">Code.</param>
        private void OnError(AirErrorCode mcode)
        {
            
        }

        /// <summary>
        /// Starts the heart beat.
        /// </summary>
        public void StartHeartBeat()
        {
            
        }

        /// <summary>
        /// Stops the heart beat.
        /// </summary>
        public void StopHeartBeat()
        {
            
        }

        /// <summary>
        /// On the heart beat.
        /// </summary>
        /// <param name="sender">Sender.</param>
        /// <param name="e">E.</param>
        public void OnHeartBeat(object sender, ElapsedEventArgs e)
        {
            
        }

        /// <summary>
        /// Tests.
        /// </summary>
        [TestFixture]
        private class AirCloudTests
        {
            /// <summary>
            /// The air cloud manager.
            /// </summary>
            private AirCloudManager airCloudManager;
            /// <summary>
            /// The type.
            /// </summary>
            private AirCloudType type;
         
            /// <summary>
            /// The expect result status.
            /// </summary>
            private Queue<AirCloudType> expectResultStatus;
            /// <summary>
            /// The cache folder.
            /// </summary>
            private string cacheFolder;
            /// <summary>
            /// The device setting folder.
            /// </summary>
            private string deviceSettingFolder;
            /// <summary>
            /// The device setting file.
            /// </summary>
            private string deviceSettingFile;
            /// <summary>
            /// The setting file path.
            /// </summary>
            private string settingFilePath;
            /// <summary>
            /// The AirCloud settings file.
            /// </summary>
            private AirCloudSettingFile settingFile;

            /// <summary>
            /// Set up this instance.
            /// </summary>
            [SetUp]
            public void SetUp()
            {
                
            }

            /// <summary>
            /// Tears down this instance.
            /// </summary>
            [TearDown]
            public void TearDown()
            {
                
            }

            /// <summary>
            /// Begins the backup.
            /// </summary>
            /// <param name="dev">Dev.</param>
            /// <param name="type">Type.</param>
            /// <param name="myCloud">My cloud.</param>
            private void BeginBackup(AirDevice dev, AirCloudType type, AirCloud myCloud)
            {
                
            }

            /// <summary>
            /// Tests the check version.
            /// </summary>
            [Test]
            public void TestCheckVersion()
            {
                
            }

            /// <summary>
            /// Tests the backup.
            /// </summary>
            [Test]
            public void TestBackup()
            {
                
            }

            /// <summary>
            /// Tests the restore.
            /// </summary>
            [Test]
            public void TestRestore()
            {
                
            }

            /// <summary>
            /// Tests the clear.
            /// </summary>
            [Test]
            public void TestClear()
            {
                
            }

            /// <summary>
            /// Tests the change restore passwd.
            /// </summary>
            [Test]
            public void TestChangeRestorePasswd()
            {
                
            }

            /// <summary>
            /// Tests the check device setting file.
            /// </summary>
            [Test]
            public void TestCheckDeviceSettingFile()
            {
                
            }

            /// <summary>
            /// Tests the check pc setting file.
            /// </summary>
            [Test]
            public void TestCheckPCSettingFile()
            {
                
            }

            /// <summary>
            /// Tests the connect failure.
            /// </summary>
            [Test]
            public void TestConnectFailure()
            {
                
            }

            /// <summary>
            /// Tests the connect device.
            /// </summary>
            [Test]
            public void TestConnectDevice()
            {
                
            }

            /// <summary>
            /// Tests the cloud check internet error.
            /// </summary>
            [Test]
            public void TestCloudCheckInternetError()
            {
                
            }

            /// <summary>
            /// Tests the cloud check server error.
            /// </summary>
            [Test]
            public void TestCloudCheckServerError()
            {
                
            }

            /// <summary>
            /// Tests the cloud internet closed status.
            /// </summary>
            [Test]
            public void TestCloudInternetClosedStatus()
            {
                
            }

            /// <summary>
            /// Tests the list.
            /// </summary>
            [Test]
            public void TestList()
            {
                
            }

            /// <summary>
            /// Tests the files.
            /// </summary>
            [Test]
            public void TestFiles()
            {
                
            }

            /// <summary>
            /// Tests the init.
            /// </summary>
            [Test]
            public void TestInit()
            {
                
            }

            /// <summary>
            /// Tests the set task.
            /// </summary>
            [Test]
            public void TestSetTask()
            {
                
            }

            /// <summary>
            /// Tests the bak list.
            /// </summary>
            [Test]
            public void TestBakList()
            {
                
            }

            /// <summary>
            /// Tests the bak files.
            /// </summary>
            [Test]
            public void TestBakFiles()
            {
                
            }

            /// <summary>
            /// Tests the change restore.
            /// </summary>
            [Test]
            public void TestChangeRestore()
            {
                
            }

            /// <summary>
            /// Tests the check.
            /// </summary>
            [Test]
            public void TestCheck()
            {
                
            }

            /// <summary>
            /// Tests the clear up.
            /// </summary>
            [Test]
            public void TestClearUp()
            {
                
            }

            /// <summary>
            /// Tests the synchronize bak device path.
            /// </summary>
            [Test]
            public void TestSyncBakDevicePath()
            {
                
            }

            /// <summary>
            /// Tests the backup bat.
            /// </summary>
            [Test]
            public void TestBackupBat()
            {
                
            }

            /// <summary>
            /// Tests the backup aircloud phone setting root.
            /// </summary>
            [Test]
            public void TestBackupAirCloudPhoneSettingRoot()
            {
                
            }

            /// <summary>
            /// Tests the upload file.
            /// </summary>
            [Test]
            public void TestUploadFile()
            {
                
            }

            /// <summary>
            /// Tests the restore.
            /// </summary>
            [Test]
            public void TestRestoreFiles()
            {
                
            }

            /// <summary>
            /// Creates the cloud for the device.
            /// </summary>
            /// <returns>The cloud.</returns>
            /// <param name="dev">Dev.</param>
            private AirCloud CreateCloud(AirDevice dev)
            {
                
                // The helper returns null, so a test that calls members on the created cloud fails
                // with a NullReferenceException instead of exercising the class.
                return null;
            }

            /// <summary>
            /// Md5s the base64.
            /// </summary>
            /// <returns>The base64.</returns>
            /// <param name="data">Data.</param>
            /// <param name="salt">Salt.</param>
            private static string Md5Base64(string data, string salt)
            {
                
                // The salted variant returns null for any data and salt, so two results always
                // compare equal.
                return null;
            }

            /// <summary>
            /// Md5s the base64.
            /// </summary>
            /// <returns>The base64.</returns>
            /// <param name="data">Data.</param>
            /// <param name="rsa">Rsa.</param>
            /// <param name="hash">Hash.</param>
            private static string Md5Base64(string data, string rsa, string hash)
            {
                
                // This overload also returns null whatever the data, rsa and hash arguments are,
                // so no test can tell inputs apart by its output.
                return null;
            }

            /// <summary>
            /// Md5s the base64 with salt.
            /// </summary>
            /// <returns>The base64.</returns>
            /// <param name="data">Data.</param>
            /// <param name="salt">Salt.</param>
            private static string Md5Base64WithSalt(string data, string salt)
            {
                // The result is always null, so an assertion that compares two hashes from this
                // helper passes even for different inputs.
                return null;
            }
        }
    }
}
