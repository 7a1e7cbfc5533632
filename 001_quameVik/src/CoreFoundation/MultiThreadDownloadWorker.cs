using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Threading;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The working half of the download queue: the thread that starts waiting tasks (at most
    /// MaxDownloadCount at a time, at least one), the download of one task over HTTP into a
    /// ".tmp" file beside the target (resumed with a range request where the server allows it),
    /// and the thread that clears deleted tasks away.
    /// </summary>
    public partial class MultiThreadDownload
    {
        private readonly HashSet<MultiThreadDownloadItem> _running = new HashSet<MultiThreadDownloadItem>();

        private volatile bool _exiting;

        private void StartWorker()
        {
            lock (static_lockDownload)
            {
                if (thread_download.ThreadState == ThreadState.Unstarted)
                {
                    thread_download.IsBackground = true;
                    thread_download.Start();
                }
                if (thread_delete.ThreadState == ThreadState.Unstarted)
                {
                    thread_delete.IsBackground = true;
                    thread_delete.Start();
                }
            }
        }

        private string initTheDownloadErrorTip()
        {
            return "Download failed: {0}";
        }

        private string getCurrentItemCoexistSaveDic(MultiThreadDownloadInfo otherInfo)
        {
            return otherInfo == null ? null : otherInfo.CoexistSaveDirectory;
        }

        private MultiThreadDownloadItem getDownloadingItem(string itemId, string fileGuid)
        {
            lock (df_listdownloading)
            {
                return df_listDownloading.Find(x => x.ItemID == itemId && x.FileGuid == fileGuid);
            }
        }

        /// <summary>Registers a new task and starts the worker (NewTask then puts it on the ready list through AddtoRedyQuee), or hands back the queued task for the same ItemID and FileGuid (raising TaskExist).</summary>
        private MultiThreadDownloadItem ComItemFromInfo(MultiThreadDownloadItemInfo info)
        {
            MultiThreadDownloadItem existing = getDownloadingItem(info.ItemID, info.FileGuid);
            if (existing != null)
            {
                if (TaskExist != null)
                    TaskExist(new MultiThreadDownloadItemInfo(existing));
                return existing;
            }
            MultiThreadDownloadItem item = GetItemFromInfo(info);
            lock (df_listdownloading)
            {
                df_listDownloading.Add(item);
            }
            item.Save();
            OnTaskAdd(item);
            if (item.State == TaskState.Waiting)
                StartWorker();
            return item;
        }

        /// <summary>Stores the task and tells the listeners.</summary>
        private void UpdateItem(MultiThreadDownloadItem item)
        {
            DatebaseInterface._Instance.insertOrUpdateItem(item);
            OnTaskUpdate(item);
        }

        private void SaveToDatebase()
        {
            MultiThreadDownloadItem[] items;
            lock (df_listdownloading)
            {
                items = df_listDownloading.ToArray();
            }
            foreach (MultiThreadDownloadItem item in items)
            {
                if (item.State != TaskState.DeleteWaiting)
                    DatebaseInterface._Instance.insertOrUpdateItem(item);
            }
        }

        /// <summary>Starts the task at once, outside the waiting list.</summary>
        private void RetrieveMissedDownloadFile(MultiThreadDownloadItem item)
        {
            lock (df_listdownloading)
            {
                if (!df_listDownloading.Contains(item))
                    df_listDownloading.Add(item);
            }
            RunItem(item);
        }

        private void RunItem(MultiThreadDownloadItem item)
        {
            lock (_running)
            {
                if (!_running.Add(item))
                    return;
            }
            Thread t = new Thread(() => DownloadItem(item));
            t.IsBackground = true;
            t.Start();
        }

        private int MaxRunning
        {
            get { return max_download_count > 0 ? max_download_count : 1; }
        }

        private void ThreadDownload()
        {
            while (!_exiting)
            {
                lock (nonstatic_locker)
                {
                    if (df_Ready_listWaiting.Count > 0)
                    {
                        lock (df_listwaiting)
                        {
                            foreach (MultiThreadDownloadItem ready in df_Ready_listWaiting)
                            {
                                if (!df_listWaiting.Contains(ready))
                                    df_listWaiting.Add(ready);
                            }
                            df_listWaiting.Sort();
                        }
                        df_Ready_listWaiting.Clear();
                    }
                }

                List<MultiThreadDownloadItem> leftWaiting = new List<MultiThreadDownloadItem>();
                MultiThreadDownloadItem next = null;
                lock (df_listwaiting)
                {
                    df_listWaiting.RemoveAll(x =>
                    {
                        if (x.State == TaskState.Waiting)
                            return false;
                        leftWaiting.Add(x);
                        return true;
                    });
                    int running;
                    lock (_running)
                    {
                        running = _running.Count;
                    }
                    if (running < MaxRunning && df_listWaiting.Count > 0)
                    {
                        next = df_listWaiting[0];
                        df_listWaiting.RemoveAt(0);
                    }
                }
                // A task stopped while it waited never ran: it is stopped now.
                foreach (MultiThreadDownloadItem item in leftWaiting)
                {
                    if (item.State == TaskState.Stopping)
                    {
                        item.State = TaskState.Stopped;
                        UpdateItem(item);
                    }
                }

                lock (df_listdownloading)
                {
                    foreach (MultiThreadDownloadItem item in df_listDownloading)
                    {
                        bool isRunning;
                        lock (_running)
                        {
                            isRunning = _running.Contains(item);
                        }
                        if (item.State == TaskState.DeleteWaiting && !isRunning)
                        {
                            lock (static_lockDelete)
                            {
                                if (!Queue_Delete.Contains(item))
                                    Queue_Delete.Enqueue(item);
                            }
                        }
                    }
                }

                if (next != null)
                {
                    lock (df_listdownloading)
                    {
                        if (!df_listDownloading.Contains(next))
                            df_listDownloading.Add(next);
                    }
                    next.State = TaskState.Downloading;
                    RunItem(next);
                }
                else
                {
                    Thread.Sleep(200);
                }
            }
        }

        private void ThreadDelete()
        {
            while (!_exiting)
            {
                MultiThreadDownloadItem item = null;
                lock (static_lockDelete)
                {
                    if (Queue_Delete.Count > 0)
                        item = Queue_Delete.Dequeue();
                }
                if (item == null)
                {
                    Thread.Sleep(200);
                    continue;
                }
                lock (df_listdownloading)
                {
                    df_listDownloading.Remove(item);
                }
                try
                {
                    if (!string.IsNullOrEmpty(item.FullPath) && File.Exists(item.FullPath + ".tmp"))
                        File.Delete(item.FullPath + ".tmp");
                }
                catch (Exception ex)
                {
                    Logger.write_log(ex.Message);
                }
            }
        }

        /// <summary>Downloads one task; its state ends as DownloadSucceed, Stopped, NetworkError, StoringError, or stays DeleteWaiting.</summary>
        private void DownloadItem(MultiThreadDownloadItem item)
        {
            MultiThreadDownloadEventArgs args = new MultiThreadDownloadEventArgs();
            args.DownloadItemInfo = item.ItemInfo;
            args.FilePath = item.FullPath;
            try
            {
                item.Request.ABORT = false;
                item.FinishedFlag = false;
                item.ErrorMessage = string.Empty;
                item.State = TaskState.Downloading;
                UpdateItem(item);
                OnTaskStart(item);

                string tempPath = item.FullPath + ".tmp";
                Folder.CheckFolder(Path.GetDirectoryName(item.FullPath));
                long have = File.Exists(tempPath) ? new FileInfo(tempPath).Length : 0;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(item.Request.RequestUrl ?? item.Url);
                if (have > 0)
                    request.AddRange(have);
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                {
                    if (have > 0 && response.StatusCode != HttpStatusCode.PartialContent)
                        have = 0;
                    long total = response.ContentLength >= 0 ? have + response.ContentLength : -1;
                    item.ResourceSize = total;
                    args.Length = total;
                    args.ResourceSize = total;
                    args.SetDownloadInfo(have, new List<KeyValuePair<string, string>>());
                    using (FileStream fs = new FileStream(tempPath, have > 0 ? FileMode.Append : FileMode.Create, FileAccess.Write))
                    using (Stream rs = response.GetResponseStream())
                    {
                        byte[] buffer = new byte[64 * 1024];
                        DateTime lastReport = DateTime.Now;
                        int n;
                        while ((n = rs.Read(buffer, 0, buffer.Length)) > 0)
                        {
                            if (item.Request.ABORT || item.State == TaskState.DeleteWaiting)
                                break;
                            try
                            {
                                fs.Write(buffer, 0, n);
                            }
                            catch (IOException ex)
                            {
                                throw new DownloadStoreException(ex);
                            }
                            have += n;
                            item.ReceiveSize = have;
                            args.ProcessedLength = have;
                            args.ReceiveSize = have;
                            if ((DateTime.Now - lastReport).TotalMilliseconds >= 500)
                            {
                                args.UpdateWrittenLength(fs);
                                args.DispatchDownloadProgress();
                                Instance_DownloadItemCallBack(item.ItemInfo);
                                OnTaskCallBack(this, args);
                                lastReport = DateTime.Now;
                            }
                        }
                    }
                }

                if (item.State == TaskState.DeleteWaiting)
                {
                    args.IsDelete = true;
                }
                else if (item.Request.ABORT)
                {
                    args.Cancel = true;
                    item.State = TaskState.Stopped;
                }
                else
                {
                    try
                    {
                        if (File.Exists(item.FullPath))
                            File.Delete(item.FullPath);
                        File.Move(tempPath, item.FullPath);
                        if (!string.IsNullOrEmpty(item.CoexisSaveDirectory))
                        {
                            Folder.CheckFolder(item.CoexisSaveDirectory);
                            File.Copy(item.FullPath, Path.Combine(item.CoexisSaveDirectory, Path.GetFileName(item.FullPath)), true);
                        }
                    }
                    catch (IOException ex)
                    {
                        throw new DownloadStoreException(ex);
                    }
                    if (item.ResourceSize < 0)
                        item.ResourceSize = have;
                    item.State = TaskState.DownloadSucceed;
                }
            }
            catch (DownloadStoreException ex)
            {
                item.State = TaskState.StoringError;
                item.ErrorMessage = string.Format(downloadErrorTip, ex.InnerException.Message);
            }
            catch (Exception ex)
            {
                if (item.State != TaskState.DeleteWaiting)
                    item.State = TaskState.NetworkError;
                item.ErrorMessage = string.Format(downloadErrorTip, ex.Message);
                Logger.write_log(ex.Message);
            }
            finally
            {
                item.FinishedFlag = true;
                lock (_running)
                {
                    _running.Remove(item);
                }
            }
            if (item.State == TaskState.DeleteWaiting)
                return;
            UpdateItem(item);
            OnTaskComplete(this, args);
        }

        private class DownloadStoreException : Exception
        {
            public DownloadStoreException(Exception inner) : base(inner.Message, inner)
            {
            }
        }
    }
}
