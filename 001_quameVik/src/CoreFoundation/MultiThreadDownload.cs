/*
 * Keeps one process-wide download queue manager: NewTask and Start give tasks the Waiting state
 * and add them to a ready list, which is re-sorted by the items' own ordering after each add.
 * Paused, finished and other stored tasks live in a database reached through
 * DatebaseInterface._Instance. Queries such as GetItems merge database results with the in-memory
 * waiting list, and database-backed results pass through ConvertSoftInformation so the display
 * name is decoded. State changes reach listeners through the Task* events, each carrying a new
 * MultiThreadDownloadItemInfo built from the item. AppExit marks unfinished work as
 * UnlawfulTermination and saves it, and RestoreTasks queues those records again as Waiting.
 * Different lock objects guard the shared lists: nonstatic_locker for the ready list,
 * df_locker_forcollection for task creation and merging, and the downloading list itself at exit.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading;
using System.Timers;

using System.Windows.Forms;
namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 多线程下载，用来执行队列
    /// </summary>
    public partial class MultiThreadDownload : IMultiThreadDownload, IDisposable
    {
        #region 定义
        /// <summary>
        /// 下载过程中多次触发的接口
        /// </summary>
        public event MultiThreadDownloadHandler DownloadItemCallBack;
        /// <summary>
        /// 下载完成后触发的接口
        /// </summary>
        public event MultiThreadDownloadCompletedHandler DownloadItemCompleted;
        /// <summary>
        /// 下载图标成功的回调函数
        /// </summary>
        public event MultiThreadDownloadItemHandler IconDownloadedEvent;

        #region 表示队列状态变化的事件
        /// <summary>
        /// 任务开始
        /// </summary>
        public event TaskChangedHandler TaskStart;
        /// <summary>
        /// 任务添加
        /// </summary>
        public event TaskChangedHandler TaskAdd;
        /// <summary>
        /// 任务即将开始的时候
        /// </summary>
        public event TaskChangedHandler TaskUpdate;

        /// <summary>
        /// 任务删除
        /// </summary>
        public event TaskChangedHandler TaskDelete;

        /// <summary>
        /// 任务存在
        /// </summary>
        public event TaskExistHandler TaskExist;

        /// <summary>
        /// 任务的文件已经存在的时候
        /// </summary>
        public event TaskChangedHandler TaskHasDownloadSucceed;
        /// <summary>
        /// 任务文件被合并的时候
        /// </summary>      
        public event MultiThreadDownloadItemHandler TaskCombine;
        /// <summary>
        /// 当App Store的文件发生改变的时候
        /// </summary>
        public event MultiThreadDownloadItemHandler TaskAppleStoreAnalyse;
        #endregion
        #endregion
        #region 变量及其属性
        /// <summary>
        /// 锁定对象
        /// </summary>
        private object nonstatic_locker;
        /// <summary>
        /// Created in the constructor, but no shown method locks on this object or on the one
        /// below.
        /// </summary>
        private object df_listwaiting;
        private object df_listdownloading;
        /// <summary>
        /// 最大的下载地址数量
        /// </summary>
        private int max_download_count;
        /// <summary>
        /// Read by WaitingList, GetCount and the Waiting branch of getWaitListItems. NewTask, Start
        /// and RestoreTasks add to df_Ready_listWaiting instead, so items they queue appear here
        /// only if other code moves them across.
        /// </summary>
        private List<MultiThreadDownloadItem> df_listWaiting;
        /// <summary>
        /// 只用于指示应用程序中间的下载队列
        /// </summary>
        private List<MultiThreadDownloadItem> df_Ready_listWaiting;
        /// <summary>
        /// 只用于指示SDK中间的下载队列
        /// </summary>
        private List<MultiThreadDownloadItem> df_SDK_listWaiting;
        /// <summary>
        /// 存储下载数据,用于下载
        /// </summary>
        private List<MultiThreadDownloadItem> df_listDownloading;
        /// <summary>
        /// Each Elapsed event writes the queue to the database through timerTick_tick. AppExit and
        /// Dispose check it for null, because the constructor does not create it.
        /// </summary>
        private System.Timers.Timer timerTick;
        /// <summary>
        /// 数据库离线下载信息
        /// </summary>
        private MultiThreadDownloadDB mtdbIntegrationDataBase;
        private object df_locker_forkeys;
        /// <summary>
        /// Created and used only outside the shown methods; df_locker_forkeys above is its separate
        /// lock object.
        /// </summary>
        private List<string> df_listKeys;
        /// <summary>
        /// 最大下载数量
        /// </summary>
        public int MaxDownloadCount
        {
            // Stored as given. The setter applies no lower or upper bound, so zero or a negative
            // value reaches whatever code reads the limit.
            get { return max_download_count; }
            set { max_download_count = value; }
        }
        /// <summary>
        /// 等待下载的是
        /// </summary>
        public ReadOnlyCollection<MultiThreadDownloadItem> WaitingList
        {
            // AsReadOnly returns a wrapper over the live list, not a copy. Later adds and removes
            // show through it, so enumerating it while another thread changes the list can throw.
            get { return df_listWaiting.AsReadOnly(); }
        }
        /// <summary>
        /// 正在下载的列表
        /// </summary>
        public ReadOnlyCollection<MultiThreadDownloadItem> DownloadingList
        {
            // Also a live read-only view, here of the downloading list. It is not locked, unlike
            // the lock AppExit takes on the same list.
            get { return df_listDownloading.AsReadOnly(); }
        }
        /// <summary>
        /// 单例对象
        /// </summary>
        private static MultiThreadDownload static_instance;
        private static object static_lockInstance = new object();
        private object df_locker_forcollection;
        /// <summary>
        /// Lazily creates the single instance with a double-checked lock. The outer null test skips
        /// the lock once the instance exists. The inner test stops a second thread that waited on
        /// the lock from building another instance.
        /// </summary>
        public static MultiThreadDownload Instance()
        {
            //使用单例模式，确保全局只有一个
            if (static_instance == null)
            {
                lock (static_lockInstance)
                {
                    if (static_instance == null)
                    {
                        // The constructor is private, so this line is the only place an instance
                        // is created.
                        static_instance = new MultiThreadDownload();
                    }
                }
            }
            return static_instance;
        }


        /// <summary>
        /// 数据库对象
        /// </summary>
        public MultiThreadDownloadDB DownloadDB
        {
            // Exposes the same object that Instance_DownloadItemCallBack writes progress to. The
            // constructor leaves it null, so callers must check it for null.
            get { return mtdbIntegrationDataBase; }
        }

        private static object static_lockDownload = new object();

        /// <summary>
        /// Built in the constructor around ThreadDownload but not started there. A Thread can be
        /// started only once, so code that starts it must not do so twice.
        /// </summary>
        private Thread thread_download;

        private Queue<MultiThreadDownloadItem> Queue_DownLoad;

        /// <summary>
        /// Assigned once in the constructor from initTheDownloadErrorTip and readonly after that.
        /// </summary>
        private readonly string downloadErrorTip;

        private static object static_lockDelete = new object();

        /// <summary>
        /// Like thread_download, this is constructed around ThreadDelete but not started in the
        /// constructor.
        /// </summary>
        private Thread thread_delete;

        private Queue<MultiThreadDownloadItem> Queue_Delete;

        private List<MultiThreadDownloadItem> df_listCompleted;

        private List<MultiThreadDownloadItem> df_listDeleting;

        private MultiThreadDownloadItem df_currentItem;

        /// <summary>
        /// Private so that Instance() is the only way to get the object. It builds the empty lists,
        /// lock objects, threads and queues, but starts no thread or timer.
        /// </summary>
        private MultiThreadDownload()
        {
            nonstatic_locker = new object();
            df_locker_forcollection = new object();
            // Left null, so progress callbacks skip the database write until other code sets this
            // field.
            mtdbIntegrationDataBase = null;

            df_listWaiting = new List<MultiThreadDownloadItem>();
            df_Ready_listWaiting = new List<MultiThreadDownloadItem>();
            df_SDK_listWaiting = new List<MultiThreadDownloadItem>();
            df_listDownloading = new List<MultiThreadDownloadItem>();

            df_listwaiting = new object();
            df_listdownloading = new object();

            // Queue_DownLoad and Queue_Delete are created right after their threads, and both
            // exist before any caller can reach Instance(). The threads read them once started.
            thread_download = new Thread(ThreadDownload);
            Queue_DownLoad = new Queue<MultiThreadDownloadItem>();
            thread_delete = new Thread(ThreadDelete);
            Queue_Delete = new Queue<MultiThreadDownloadItem>();
            // Runs last in the constructor, so initTheDownloadErrorTip already sees every list and
            // lock created above.
            downloadErrorTip = initTheDownloadErrorTip();
        }
        /// <summary>
        /// System.Timers.Timer raises Elapsed on a thread-pool thread by default, so SaveToDatebase
        /// can run at the same time as queue changes on other threads.
        /// </summary>
        private void timerTick_tick(object sender, ElapsedEventArgs e)
        {
            SaveToDatebase();
        }
        #endregion


        /// <summary>
        /// 下载进度的回调
        /// </summary>
        private void Instance_DownloadItemCallBack(MultiThreadDownloadItemInfo downloadItemInfo)
        {
            //更新进度的信息
            if (mtdbIntegrationDataBase != null)
            {
                // Runs only when a database object has been set. Until then, progress reports from
                // downloads are not written.
                mtdbIntegrationDataBase.UpdateItemProgress(downloadItemInfo);
            }
        }

        /// <summary>
        /// 暂停下载
        /// </summary>
        private void PauseItem(MultiThreadDownloadItem item)
        {
            //需要对请求进行修改
            item.Request.ABORT = true;
            // Stopping, not Stopped: setting ABORT asks the running request to end, and the final
            // Stopped state is left for other code. A second Stop call returns early while the
            // state is Stopping.
            item.State = TaskState.Stopping;
            // Saved before the event fires, so a TaskUpdate listener that reads the database
            // already sees Stopping.
            item.Save();
            OnTaskUpdate(item);
        }
        /// <summary>
        /// 由应用程序来发起的下载,是对软件传输的一条务工具
        /// </summary>
        public MultiThreadDownloadItem NewTask(MultiThreadDownloadItemInfo newInfo)
        {
            // Serializes task creation with UpdateExistingItems, which takes the same lock.
            lock (df_locker_forcollection)
            {
                // Every incoming state other than DownloadSucceed is forced to Waiting. For
                // example, a Stopped or NetworkError info becomes Waiting, while a DownloadSucceed
                // info keeps its state.
                if (newInfo.State != TaskState.DownloadSucceed)
                {
                    newInfo.State = TaskState.Waiting;
                }
                MultiThreadDownloadItem item = ComItemFromInfo(newInfo);
                // A DownloadSucceed item passes through here without being queued, because
                // AddtoRedyQuee queues only Waiting items. The caller still gets the item back.
                AddtoRedyQuee(item);
                return item;
            }

        }
        /// <summary>
        /// 加入到等待队列的地方
        /// </summary>
        private void AddtoRedyQuee(MultiThreadDownloadItem item)
        {
            // The save directory is computed for every item whose extra information is already
            // parsed as MultiThreadDownloadInfo, even if the item is not queued below. Items still
            // holding only JSON keep their current CoexisSaveDirectory.
            if (item.SelfDefineInfomation.OtherInformation is MultiThreadDownloadInfo)
            {
                MultiThreadDownloadInfo otherInfo = (MultiThreadDownloadInfo)item.SelfDefineInfomation.OtherInformation;
                item.CoexisSaveDirectory = getCurrentItemCoexistSaveDic(otherInfo);
            }
            if (item.State == TaskState.Waiting)
            {
                lock (nonstatic_locker)
                {
                    // List.Add does not check for an equal entry already in the list.
                    df_Ready_listWaiting.Add(item);
                    // List.Sort() with no comparer uses the item type's default comparison, so
                    // MultiThreadDownloadItem must provide one or Sort throws
                    // InvalidOperationException. Sorting on every add keeps the ready list in
                    // order at the cost of a full sort each time.
                    df_Ready_listWaiting.Sort();
                }
            }
        }

        #region GetItems AirDroid相关
        /// <summary>
        /// 根据应用的类型来获得任务
        /// </summary> 
        public List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, TaskState state)
        {
            // Only one of the first two helpers can return anything for a given state: the
            // download helper needs state == Downloading and the pause helper needs state !=
            // Downloading. The wait helper adds in-memory Waiting items or a database query for
            // any other state.
            List<MultiThreadDownloadItem> listReturn = new List<MultiThreadDownloadItem>();
            //返回下载了的list
            listReturn.AddRange(getDownLoadListItems(resClass, resType, state));
            //返回暂停了的
            listReturn.AddRange(getPauseListItems(resClass, resType, state));
            //返回等待下载的
            listReturn.AddRange(getWaitListItems(resClass, resType, state));
            return listReturn;
        }
        /// <summary>
        /// Same three-part merge as the overload above, with each part also requiring Categoryname
        /// to equal category exactly.
        /// </summary>
        public List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, TaskState state, string category)
        {
            List<MultiThreadDownloadItem> listReturn = new List<MultiThreadDownloadItem>();
            //返回下载了的list
            listReturn.AddRange(getDownLoadListItems(resClass, resType, state, category));
            //返回暂停了的
            listReturn.AddRange(getPauseListItems(resClass, resType, state, category));
            //返回等待下载的
            listReturn.AddRange(getWaitListItems(resClass, resType, state, category));
            return listReturn;
        }
        /// <summary>
        /// 根据应用的类型来获得任务
        /// </summary> 
        public List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, List<TaskState> ListState, string category)
        {
            List<MultiThreadDownloadItem> listReturn = new List<MultiThreadDownloadItem>();
            // One GetItems call per requested state, appended in list order. An empty ListState
            // gives an empty list, and a state listed twice adds its items twice.
            foreach (TaskState state in ListState)
            {
                listReturn.AddRange(GetItems(resClass, resType, state, category));
            }
            return listReturn;
        }
        /// <summary>
        /// 根据应用的类型来获得任务
        /// </summary> 
        public List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, TaskState state, TaskSource source)
        {
            // With a source filter, the download and pause helpers both match only when state is
            // Downloading, and together they cover every stored item of that class, type and
            // source. For example, state = Downloading returns downloading items plus all others
            // of that source, while state = Stopped returns only what getWaitListItems gives.
            List<MultiThreadDownloadItem> listReturn = new List<MultiThreadDownloadItem>();
            //返回下载了的list
            listReturn.AddRange(getDownLoadListItems(resClass, resType, state, source));
            //返回暂停了的
            listReturn.AddRange(getPauseListItems(resClass, resType, state, source));
            //返回等待下载的
            listReturn.AddRange(getWaitListItems(resClass, resType, state, source));
            return listReturn;
        }
        /// <summary>
        /// 获取下载项
        /// </summary>   
        public List<MultiThreadDownloadItem> GetItems(ResourceClass resClass, ResourceType resType, List<TaskState> ListState, string category, TaskSource source)
        {
            List<MultiThreadDownloadItem> listReturn = new List<MultiThreadDownloadItem>();
            foreach (TaskState state in ListState)
            {
                // The category filter is applied after the source overload runs, because that
                // overload has no category parameter.
                listReturn.AddRange(GetItems(resClass, resType, state, source).FindAll(x => x.Categoryname == category));
            }
            return listReturn;
        }
        /// <summary>
        /// 针对于空中传输的必要组件
        /// </summary>
        public List<MultiThreadDownloadItem> Get_Nearby_Success_Task_Count_AirDroid(string strUserID)
        {
            // Returns the matching items themselves, not a number. The source list holds only
            // AirDroid, so IndexOf != -1 is a single-source test.
            List<TaskSource> list_src = new List<TaskSource>();
            list_src.Add(TaskSource.AirDroid);
            return get_byExp(
                (x) =>
                {
                    // An item matches only if it finished downloading, its extra information is
                    // already parsed as MultiThreadDownloadInfo, and that info's UiD equals
                    // strUserID exactly.
                    return x.State == TaskState.DownloadSucceed && x.SelfDefineInfomation.OtherInformation is MultiThreadDownloadInfo
                        && ((MultiThreadDownloadInfo)x.SelfDefineInfomation.OtherInformation).UiD == strUserID && list_src.IndexOf(x.SelfDefineInfomation.EnumTaskSource) != -1;
                });
        }
        #region 全局接口的实现
        /// <summary>
        /// 获得数量
        /// </summary>
        public int GetCount()
        {
            // Counts downloading-list entries whose state is Downloading, plus every entry of
            // df_listWaiting whatever its state. Neither list is locked.
            return GetDownloadingCount() + df_listWaiting.Count;
        }
        /// <summary>
        /// 获得正在下载的数量
        /// </summary>
        public int GetDownloadingCount()
        {
            int countDownloading = 0;
            // Entries in the downloading list in other states, for example Waiting, are left out
            // of this count.
            foreach (MultiThreadDownloadItem item in df_listDownloading)
            {
                if (item.State == TaskState.Downloading)
                {
                    countDownloading += 1;
                }
            }
            return countDownloading;
        }
        #endregion
        #endregion 
        #region 操作API

        /// <summary>
        /// 发起下载工作
        /// </summary>
        public void Start(MultiThreadDownloadItem item)
        {
            // A null item is ignored without error, and no worker is started.
            if (item == null)
            {
                return;
            }
            // Worker startup runs before the state changes below, so it also runs for an item that
            // is only queued.
            StartWorker();
            if (item.State == TaskState.NetworkError)
            {
                // A NetworkError item skips the ready list and goes straight to the recovery path.
                // Its state is set to Downloading before RetrieveMissedDownloadFile runs.
                item.State = TaskState.Downloading;
                RetrieveMissedDownloadFile(item);
            }
            else
            {
                // Any other state, including DownloadSucceed and Stopped, is reset to Waiting and
                // queued again. This differs from NewTask, which keeps a DownloadSucceed state.
                item.State = TaskState.Waiting;
                lock (nonstatic_locker)
                {
                    df_Ready_listWaiting.Add(item);
                    df_Ready_listWaiting.Sort();
                }

            }
        }
        /// <summary>
        /// 暂停
        /// </summary>
        public void Stop(MultiThreadDownloadItem item)
        {
            if (item == null) return;
            // Stopping a task that is already stopped or stopping is a no-op, so no second
            // TaskUpdate event is raised.
            if (item.State == TaskState.Stopped || item.State == TaskState.Stopping)
            {
                return;
            }
            if (item.State == TaskState.DownloadSucceed)
            {
                // A finished task only changes its recorded state through UpdateItem. No request
                // is aborted and PauseItem's TaskUpdate event is not raised here.
                item.State = TaskState.Stopped;
                UpdateItem(item);
                return;
            }
            //如果正在下载，暂停
            PauseItem(item);

        }
        /// <summary>
        /// 将下载项删除
        /// </summary>
        public void Delete(MultiThreadDownloadItem item)
        {
            if (item == null)
            {
                return;
            }
            // DeleteWaiting is saved through UpdateItem before the database row is deleted.
            // Listeners to TaskDelete are notified only after both steps.
            item.State = TaskState.DeleteWaiting;//标识为删除待定的状态
            UpdateItem(item);
            //list里没有此id，文件
            DatebaseInterface._Instance.deleteItem(item);
            OnTaskDelete(item);
        }
        /// <summary>
        /// 将更新的下载队列进行保存（传递的是下载队列的次序安排）
        /// </summary>
        public void SaveSort(List<MultiThreadDownloadItemInfo> listInfos)
        {
            if (listInfos == null) return;
            foreach (MultiThreadDownloadItemInfo downloadInfo in listInfos)
            {
                // Entries without an ItemID are skipped, and so are IDs that getDownloadingItem
                // cannot resolve with their FileGuid.
                if (String.IsNullOrEmpty(downloadInfo.ItemID)) continue;
                MultiThreadDownloadItem item = getDownloadingItem(downloadInfo.ItemID, downloadInfo.FileGuid);
                if (item == null) continue;
                // Only the Sort value is copied. No list is re-sorted here, so the new order takes
                // effect the next time a list is sorted.
                item.Sort = downloadInfo.Sort;
            }
        }
        /// <summary>
        /// 判断Item是否正在下载中
        /// </summary>
        public bool IsWaitingOrDownloading(MultiThreadDownloadItem item, ref bool isWaiting)
        {
            isWaiting = false;
            if (item == null) return false;
            // A Downloading item returns true without a list scan, with isWaiting left false.
            if (item.State == TaskState.Downloading) return true;
            foreach (MultiThreadDownloadItem items in df_listDownloading)
            {
                if (items.ItemID == item.ItemID && items.FileGuid == item.FileGuid)
                {
                    // isWaiting is taken from the state of the item passed in, not from the
                    // matching list entry.
                    if (item.State == TaskState.Waiting)
                    {
                        isWaiting = true;
                    }
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// 判断Item是否正在下载中
        /// </summary>
        public bool IsWaitingOrDownloading(string itemId, string sku, ref bool isWaiting)
        {
            isWaiting = false;
            // Unlike the item overload, this one always scans the list and reads isWaiting from
            // the matched list entry. The sku argument is compared against FileGuid, and null or
            // empty itemId returns false at once.
            if (string.IsNullOrEmpty(itemId)) return false;
            foreach (MultiThreadDownloadItem items in df_listDownloading)
            {
                if (items.ItemID == itemId && items.FileGuid == sku)
                {
                    if (items.State == TaskState.Waiting)
                    {
                        isWaiting = true;
                    }
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// 判断下载的文件是否为空中传输的文件
        /// 可以用来判断是否为正在执行的文件
        /// </summary>
        public bool IsWaiting(string url)
        {
            if (string.IsNullOrEmpty(url)) return false;
            // URLs are compared ignoring case, and only the first match is checked. Every entry
            // scanned before a match must have a non-null Request.
            MultiThreadDownloadItem item = df_listDownloading.Find(x => String.Compare(x.Request.RequestUrl, url, true) == 0);
            if (item == null) return false;
            // true only when the first matching entry is in Waiting state. A found item in any
            // other state gives false.
            if (item.State == TaskState.Waiting) return true;
            return false;
        }
        /// <summary>
        /// 发出关闭信号
        /// </summary>
        public void AppExit()
        {
            try
            {
                if (timerTick != null)
                {
                    // Stopping the timer first keeps a tick-driven SaveToDatebase from running
                    // during the final save below, unless a tick is already in progress.
                    timerTick.Stop();
                }
                // Takes the lock on the list object itself, so only code that locks this same list
                // is kept out.
                lock (df_listDownloading)
                {
                    foreach (MultiThreadDownloadItem item in df_listDownloading)
                    {
                        if (item.State == TaskState.Waiting || item.State == TaskState.Downloading)
                        {
                            // Both unfinished states are saved as UnlawfulTermination.
                            // RestoreTasks turns this state back into Waiting on the next run, so
                            // interrupted downloads are queued again.
                            item.State = TaskState.UnlawfulTermination;
                        }
                    }
                    SaveToDatebase();
                }
            }
            catch (Exception ex)
            {
                // Shutdown errors go only to the debug output and are not rethrown, so the
                // caller's exit continues.
                System.Diagnostics.Debug.Print(ex.ToString());
            }
            finally
            {
                // The pause runs whether or not the block above threw.
                Thread.Sleep(300);//给下载请求一个线程做事情的机会
            }
        }
        #endregion

        #region 下载的相关
        /// <summary>
        /// 得到转换后的附加信息
        /// </summary>
        private MultiThreadDownloadItem ConvertOtherInformation(MultiThreadDownloadItem item)
        {
            try
            {
                // Builds missing parts in order: first the container, then OtherInformation. An
                // existing MultiThreadDownloadInfo is kept as is.
                if (item.SelfDefineInfomation == null) { item.SelfDefineInfomation = new SelfDefineInfomation(); }
                if (item.SelfDefineInfomation.OtherInformation == null || !(item.SelfDefineInfomation.OtherInformation is MultiThreadDownloadInfo))
                {
                    string _Json = item.SelfDefineInfomation.JsonInfo;
                    // Non-empty JsonInfo is parsed. Empty or null JSON gives a default
                    // MultiThreadDownloadInfo, so later casts find the expected type.
                    if (!string.IsNullOrEmpty(_Json)) { item.SelfDefineInfomation.OtherInformation = MultiThreadDownloadInfo.Parse(_Json); }
                    else { item.SelfDefineInfomation.OtherInformation = new MultiThreadDownloadInfo(); }
                }
                return item;
            }
            catch (Exception ex)
            {
                Logger.write_log(ex.Message);
            }
            // Reached only after an exception is logged. Callers get null instead of a partly
            // converted item.
            return null;
        }
        /// <summary>
        /// 得到转换后的软件的信息
        /// </summary>
        private MultiThreadDownloadItem ConvertSoftInformation(MultiThreadDownloadItem item)
        {
            if (item == null) return null;
            // Parsing is attempted only when the container is missing. If the container exists but
            // OtherInformation is not yet a MultiThreadDownloadInfo, the next check returns the
            // item unchanged.
            if (item.SelfDefineInfomation == null) item = ConvertOtherInformation(item);
            if (item.SelfDefineInfomation == null || !(item.SelfDefineInfomation.OtherInformation is MultiThreadDownloadInfo)) return item;
            MultiThreadDownloadInfo otherInfo = (MultiThreadDownloadInfo)item.SelfDefineInfomation.OtherInformation;
            // Without a stored original name, the item keeps its current FileName.
            if (string.IsNullOrEmpty(otherInfo.AppleOriApplicationName)) return item;
            try
            {
                // The stored name is decoded from a compressed Base64 form. If decoding throws,
                // the full path of FileInformation is used as the display name.
                item.FileName = Encrypt.UnzipFromBase64Str(otherInfo.AppleOriApplicationName);
            }
            catch (Exception ex)
            {
                item.FileName = item.FileInformation.FullName;
            }
            return item;
        }
        /// <summary>
        /// 判断视频是否需要下载
        /// 1.如果bReDownload==true，需要，下载
        /// 2.如果需要下载的文件大小大于文件的大小，则需要下载
        /// 如果需要下载，需要把sClientDownloadState设置为waiting
        /// </summary>
        private bool NeedDownload(bool bReDownload, string strFilePath)
        {

            return false;
        }
        /// <summary>
        /// 判断软件是否已经存在
        /// </summary>
        public MultiThreadDownloadItemInfo AppleSoftExist(MultiThreadDownloadItemInfo newInfo)
        {
            //如果不是苹果的，直接返回Null
            if (newInfo.SelfDefineInfomation.EnumResourceClass != ResourceClass.Ringtone &&
                newInfo.SelfDefineInfomation.EnumResourceClass != ResourceClass.Application)
            {
                return null;
            }
            //传递过来的文件是什么样的，如果下载前检查
            if (newInfo.SelfDefineInfomation.OtherInformation == null)
            {
                return null;
            }
            if (!(newInfo.SelfDefineInfomation.OtherInformation is MultiThreadDownloadInfo))
            {
                return null;
            }
            MultiThreadDownloadInfo otherInfo = (MultiThreadDownloadInfo)newInfo.SelfDefineInfomation.OtherInformation;
            if (otherInfo.UriForCheckFileExist == null)
            {
                return null;
            }
            //根据附属信息的内容查找数据库，如果能找到，说明已经下载了，如果找不到，说明需要继续下载
            //需要把传送过来的附属信息转换成我们需要的下载信息，然后和数据库中的信息去比较
            int iLocalFileVersion = DatebaseInterface._Instance.SearchSoftFileInfos(otherInfo.UriForCheckFileExist,
                newInfo.SelfDefineInfomation.EnumResourceClass, newInfo.SelfDefineInfomation.EnumResourceType);
            // The lookup gives -1 when there is no record, and this is mapped to version 0. For
            // example, with no record and an incoming version number of 0 the versions match, so
            // the stored download info is looked up next.
            if (iLocalFileVersion == -1)
            {
                //没有下载过,默认版本号是0
                iLocalFileVersion = 0;
            }
            // Any version difference means the stored copy is out of date, so null is returned and
            // the caller downloads again.
            if (iLocalFileVersion != otherInfo.UriForCheckFileVersionNum)
            {
                //说明版本变化了，需要继续下载啊
                return null;
            }
            //如果版本信息已经在数据库里面存在了的，则需要创建一个新的下载信息项，然后返回进去，在这边之前的一切动作，例如删除原文件，也好，在这个之前文件就应该已经被
            //删除了，因此也不存在什么问题啦
            MultiThreadDownloadItemInfo newInfo3 = DatebaseInterface._Instance.SearchSoftFileDownloadInfos(otherInfo.UriForCheckFileExist,
                newInfo.SelfDefineInfomation.EnumResourceClass, newInfo.SelfDefineInfomation.EnumResourceType);
            //信息更新,适用于使用防伪码推广给别人的iPhone用户
            if (!string.IsNullOrEmpty(newInfo3.ItemID))
            {
                newInfo3.ItemID = newInfo.ItemID;
                newInfo3.ImageUri = newInfo.ImageUri;
                newInfo3.ItemName = newInfo.ItemName;
                newInfo3.SelfDefineInfomation.JsonInfo = newInfo.SelfDefineInfomation.JsonInfo;
                newInfo3.Categoryname = newInfo.Categoryname;
            }
            return newInfo3;
        }

        private void CheckItemUsable(MultiThreadDownloadItem item)
        {

        }
        /// <summary>
        /// 当存储的PhoneApp发生动态变化后，相对应的文件也发生动态的变化，
        /// 这个时候需要将文件中的信息更新，而下面的函数保证
        ///  </summary>
        private void RefreshStoredAppFiles()
        {

        }
        /// <summary>
        /// 经过变化之后，新的下载队列会在此构建出来
        /// </summary>
        private MultiThreadDownloadItem BuildChangedItem(MultiThreadDownloadItem item)
        {
            return null;
        }
        /// <summary>
        /// 此后如果没有什么特殊意义的话，最后会移动的文件的相关的内容
        /// </summary>
        private void MoveItemFiles(MultiThreadDownloadItem item)
        {
        }

        #region 文件恢复的相关
        /// <summary>
        /// 进行恢复的操作
        /// </summary>
        private void RestoreTasks()
        {
            //来自于数据库里面的内容，如果丢失，则重新进行下载
            //1. 从数据库里面找到正在下载的
            //1. 从数据库里面找到已经下载成功的
            List<MultiThreadDownloadItem> listTasks = DatebaseInterface._Instance.getTasks();
            // Every task loaded from the database gets FinishedFlag cleared. Tasks that were
            // Downloading or interrupted at exit are queued again as Waiting. Stopped tasks
            // become StoringError, and finished tasks keep their state. The two checks cannot both match, because the first one leaves
            // the state at Waiting.
            foreach (MultiThreadDownloadItem item in listTasks)
            {
                item.FinishedFlag = false;
                if (item.State == TaskState.Downloading || item.State == TaskState.UnlawfulTermination)
                {
                    item.State = TaskState.Waiting;
                    AddtoRedyQuee(item);
                    UpdateItem(item);
                    // The progress update is written after UpdateItem has stored the Waiting
                    // state.
                    DatebaseInterface._Instance.setDownloadSuccessfulProgress(item);
                }
                if (item.State == TaskState.Stopped)
                {
                    // StoringError is not Waiting, so AddtoRedyQuee only sets the save directory
                    // and does not queue these items; UpdateItem then stores the new state.
                    item.State = TaskState.StoringError;
                    AddtoRedyQuee(item);
                    UpdateItem(item);
                }

            }

        }
        #region 用来处理文件存在，但是不完整的相关工作
        /// <summary>
        /// 用来处理丢失资源的
        /// </summary>
        private MultiThreadDownloadItem HandleMissingResource(MultiThreadDownloadItem item)
        {
            return null;
        }
        #endregion
        #endregion
        #region 文件云端恢复的相关代码
        /// <summary>
        /// 丢失文件的回复工作
        /// 1.网络请求当前ID所有的文件
        /// 2.比较本地文件和文件的MD5值
        /// 3.具体来说：如果存在，则刷新本地列表文件，如果不存在，跳过不下载
        /// </summary>
        private MultiThreadDownloadItem RecoverMissingFile(MultiThreadDownloadItem item)
        {
            return null;
        }
        #endregion
        #endregion

        #region 一些底层的数据
        #region 获得操作库

        /// <summary>
        /// The predicate is evaluated on a new MultiThreadDownloadItem built from each stored
        /// record, so it sees database values and not the fields of any live in-memory item.
        /// </summary>
        private List<MultiThreadDownloadItem> get_byExp(Predicate<MultiThreadDownloadItem> matchExp)
        {
            return DatebaseInterface._Instance.selectItems(
                (_Info) =>
                {
                    return matchExp(new MultiThreadDownloadItem(_Info));
                });
        }
        #endregion
        /// <summary>
        /// 获得转换后的内容
        /// </summary>
        private List<MultiThreadDownloadItem> getConvertedItems(List<MultiThreadDownloadItem> listDownloadItems)
        {
            List<MultiThreadDownloadItem> listReturn = new List<MultiThreadDownloadItem>();
            //以下的代码执行转换操作
            foreach (MultiThreadDownloadItem item in listDownloadItems)
            {
                // One result per input, in the same order. Each element is updated in place and
                // the same reference is added.
                listReturn.Add(ConvertSoftInformation(item));
            }
            return listReturn;
        }
        #region 帮助处理首次下载转换成下载列表内容首次下载的项到下载列表
        private List<MultiThreadDownloadItem> getDownLoadListItems(ResourceClass resource, ResourceType type, TaskState state, TaskSource source)
        {
            List<MultiThreadDownloadItem> list_src = get_byExp(
                (x) =>
                {
                    // The outer state test makes this helper return an empty list for every
                    // requested state except Downloading.
                    return (state == TaskState.Downloading && x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource
                    && x.SelfDefineInfomation.EnumResourceType == type && source == x.SelfDefineInfomation.EnumTaskSource);
                });
            return getConvertedItems(list_src);
        }
        private List<MultiThreadDownloadItem> getDownLoadListItems(ResourceClass resource, ResourceType type, TaskState state)
        {
            List<MultiThreadDownloadItem> list_src = get_byExp(
                (x) =>
                {
                    return (state == TaskState.Downloading && x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource
                    && x.SelfDefineInfomation.EnumResourceType == type);
                });
            return getConvertedItems(list_src);
        }
        private List<MultiThreadDownloadItem> getDownLoadListItems(ResourceClass resource, ResourceType type, TaskState state, string category)
        {
            List<MultiThreadDownloadItem> list_src = get_byExp(
                (x) =>
                {
                    return (state == TaskState.Downloading && x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource && x.Categoryname == category
                    && x.SelfDefineInfomation.EnumResourceType == type);
                });
            return getConvertedItems(list_src);
        }
        private List<MultiThreadDownloadItem> getPauseListItems(ResourceClass resource, ResourceType type, TaskState state, TaskSource source)
        {
            List<MultiThreadDownloadItem> list_src = get_byExp(
                (x) =>
                {
                    // For state = Downloading this matches the opposite item states from
                    // getDownLoadListItems, so the two source overloads together return every item
                    // of that class, type and source. Any other requested state yields nothing.
                    return (state == TaskState.Downloading && x.State != TaskState.Downloading && x.SelfDefineInfomation.EnumResourceClass == resource
                    && x.SelfDefineInfomation.EnumResourceType == type && x.SelfDefineInfomation.EnumTaskSource == source);
                });
            return getConvertedItems(list_src);
        }
        private List<MultiThreadDownloadItem> getPauseListItems(ResourceClass resource, ResourceType type, TaskState state)
        {
            List<MultiThreadDownloadItem> list_src = get_byExp(
                (x) =>
                {
                    // This overload has the reverse test: it returns stored items in exactly the
                    // requested state, and nothing when Downloading is requested.
                    return (state != TaskState.Downloading && x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource
                    && x.SelfDefineInfomation.EnumResourceType == type);
                });
            return getConvertedItems(list_src);
        }
        private List<MultiThreadDownloadItem> getPauseListItems(ResourceClass resource, ResourceType type, TaskState state, string category)
        {
            List<MultiThreadDownloadItem> list_src = get_byExp(
                (x) =>
                {
                    return (state != TaskState.Downloading && x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource && x.Categoryname == category
                    && x.SelfDefineInfomation.EnumResourceType == type);
                });
            return getConvertedItems(list_src);
        }
        private List<MultiThreadDownloadItem> getWaitListItems(ResourceClass resource, ResourceType type, TaskState state)
        {
            // Waiting is answered from memory rather than the database, and only for items whose
            // source is emu. Other states use the database query.
            if (state == TaskState.Waiting)
            {
                return df_listWaiting.FindAll((x) =>
                {
                    return x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource
                        && x.SelfDefineInfomation.EnumResourceType == type && x.SelfDefineInfomation.EnumTaskSource == TaskSource.emu;
                });
            }
            return DatebaseInterface._Instance.getItems(resource, type, state);
        }
        private List<MultiThreadDownloadItem> getWaitListItems(ResourceClass resource, ResourceType type, TaskState state, string category)
        {
            if (state == TaskState.Waiting)
            {
                // Same emu-only in-memory filter as above, plus an exact Categoryname match.
                return df_listWaiting.FindAll((x) =>
                {
                    return x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource && x.Categoryname == category
                        && x.SelfDefineInfomation.EnumResourceType == type && x.SelfDefineInfomation.EnumTaskSource == TaskSource.emu;
                });
            }

            return DatebaseInterface._Instance.getItems(resource, type, state, category);
        }
        private List<MultiThreadDownloadItem> getWaitListItems(ResourceClass resource, ResourceType type, TaskState state, TaskSource source)
        {
            if (state == TaskState.Waiting)
            {
                // Here the source is chosen by the caller, not fixed to emu.
                return df_listWaiting.FindAll((x) =>
                {
                    return x.State == state && x.SelfDefineInfomation.EnumResourceClass == resource
                        && x.SelfDefineInfomation.EnumResourceType == type && x.SelfDefineInfomation.EnumTaskSource == source;
                });
            }
            return DatebaseInterface._Instance.getItems(resource, type, state, source);
        }
        #endregion
        /// <summary>
        /// 根据下载的文件，用来构建下载队列
        /// </summary>
        private MultiThreadDownloadItem GetItemFromInfo(MultiThreadDownloadItemInfo downloadItemInfo)
        {
            // Reuses an item already attached to the info, so changes made through it reach that
            // live object. Otherwise the info is wrapped in a new item.
            if (downloadItemInfo.InformationExtend is MultiThreadDownloadItem)
            {
                return (MultiThreadDownloadItem)downloadItemInfo.InformationExtend;
            }
            else
            {
                return new MultiThreadDownloadItem(downloadItemInfo);
            }
        }
        #endregion

        #region 更新现有的消息
        private void UpdateExistingItems(MultiThreadDownloadItemInfo newInfo)
        {
            lock (df_locker_forcollection)
            {
                List<MultiThreadDownloadItem> listBeenModified = new List<MultiThreadDownloadItem>();
                // Only the downloading-list match is merged, so listBeenModified holds at most one
                // item.
                MultiThreadDownloadItem mtdModified1 = getDownloadingItem(newInfo.ItemID, newInfo.FileGuid);
                if (mtdModified1 != null)
                {
                    newInfo.MergeWithDownloadItem(mtdModified1);
                    listBeenModified.Add(mtdModified1);
                }
                //将这些信息更新回去
                foreach (MultiThreadDownloadItem mtdModified in listBeenModified)
                {
                    // The merged item is written back before TaskHasDownloadSucceed is raised, so
                    // listeners read the updated record.
                    DatebaseInterface._Instance.insertOrUpdateItem(mtdModified);
                    OnTaskHasSucceed(mtdModified);
                }
            }
        }
        #endregion
        #region private 下载过程中的各种回调
        /// <summary>
        /// 任务下载过程中回调
        /// </summary>
        private void OnTaskCallBack(object sender, MultiThreadDownloadEventArgs e)
        {
            // Events with no subscribers are skipped. The progress data is passed through as
            // received.
            if (DownloadItemCallBack != null)
            {
                DownloadItemCallBack(e.DownloadItemInfo);
            }
        }
        /// <summary>
        /// 任务完成回掉
        /// </summary>
        private void OnTaskComplete(object sender, MultiThreadDownloadCompletedEventArgs e)
        {
            if (DownloadItemCompleted != null)
            {
                // The manager, not the original sender, is passed as the sender to subscribers.
                DownloadItemCompleted(this, e);
            }
        }
        /// <summary>
        /// 任务开始下载
        /// </summary>
        private void OnTaskStart(MultiThreadDownloadItem item)
        {
            if (TaskStart != null)
            {
                // This helper and the ones below hand listeners a new MultiThreadDownloadItemInfo
                // built from the item, not the item itself.
                TaskStart(new MultiThreadDownloadItemInfo(item));
            }
        }
        /// <summary>
        /// 任务添加
        /// </summary>
        private void OnTaskAdd(MultiThreadDownloadItem item)
        {
            if (TaskAdd != null)
            {
                TaskAdd(new MultiThreadDownloadItemInfo(item));
            }
        }
        /// <summary>
        /// 任务更新
        /// </summary>
        private void OnTaskUpdate(MultiThreadDownloadItem item)
        {
            if (TaskUpdate != null)
            {
                TaskUpdate(new MultiThreadDownloadItemInfo(item));
            }
        }

        private void OnTaskDelete(MultiThreadDownloadItem item)
        {
            if (TaskDelete != null)
            {
                TaskDelete(new MultiThreadDownloadItemInfo(item));
            }
        }
        /// <summary>
        /// 任务发现成功
        /// </summary>
        private void OnTaskHasSucceed(MultiThreadDownloadItem item)
        {
            if (TaskHasDownloadSucceed != null)
            {
                TaskHasDownloadSucceed(new MultiThreadDownloadItemInfo(item));
            }
        }

        #endregion

        public void Dispose()
        {
            // Only the timer is released. The worker threads and queues are left as they are.
            if (timerTick != null)
            {
                timerTick.Dispose();
            }
            // Tells the runtime not to call a finalizer for this object.
            GC.SuppressFinalize(this);
        }
    }
}
