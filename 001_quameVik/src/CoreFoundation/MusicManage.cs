using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace quameVik.CoreFoundation
{
    public partial class MusicManage : IMusicManager, IDisposable
    {
        #region Public Event Declaration
        public event EventHandler<MusicImportArgs> MusicImport;
        public event EventHandler<MuiscCategoryArgs> InitMusicTreeNode;
        public event EventHandler<MusicCompareCompletedArgs> MusicCompareCompleted;
        public event EventHandler<MusicAnalysisArgs> MusicAnalysisProgress;
        public event EventHandler MusicAnalysisCompleted;

        public event EventHandler SubThreadDone;
        public event EventHandler<UploadWaveArgs> UploadWave;
        #endregion

        #region Private Variable
        /// <summary>
        /// Lock object for Instance; only the creation path takes it, and later calls read
        /// _instance without locking.
        /// </summary>
        static object _padlock = new object();
        private static MusicManage _instance = default(MusicManage);

        private MusicDB _musicDB = null;

        /// <summary>
        /// Each worker gets its DoWork and RunWorkerCompleted handlers once in InitManageInstance.
        /// RunWorkerAsync throws InvalidOperationException while a worker is busy, so a start
        /// method must not be called again until its run has completed; only StartCreateMp3Wave
        /// checks IsBusy first.
        /// </summary>
        private BackgroundWorker _bwFirstSearch;
        private BackgroundWorker _bwDelAnalysisFolder;
        private BackgroundWorker _bwCompare;
        private BackgroundWorker _bwImport;
        private BackgroundWorker _bwCreateWave;

        /// <summary>
        /// Paths waiting for the wave worker; every access locks this list. _iCreateWaveCount
        /// records how many entries the current run copied, so completion removes exactly that
        /// prefix: with three paths queued at start and two added during the run, RemoveRange(0, 3)
        /// leaves the two new ones for another run.
        /// </summary>
        private List<string> _listAddRingTone = new List<string>();
        private int _iCreateWaveCount = 0;

        /// <summary>
        /// Set by CancelAnalysis and read by the first-search and import workers between steps,
        /// where it makes them set e.Cancel and stop; ChooseMP3InListing also passes it by ref to
        /// the folder scan. StartAnalyseMp3 clears it when it launches a new search.
        /// </summary>
        private bool _bRestartSearch = false;
        /// <summary>
        /// Set by Dispose so workers that check it stop at their next check.
        /// </summary>
        private bool _bExitThread = false;
        /// <summary>
        /// Set true by the first-search worker once categories are built, passed into each
        /// RepolaceCatalogueImportArgs by the import worker, and cleared by FirstImportMusic after
        /// it starts the import worker.
        /// </summary>
        private bool _bFirstSearch = false;

        private int _iReportAnalyseProgress = 0;
        private bool _bCancelAnalysis = false;
        /// <summary>
        /// Assigned by FirstImportMusic to the caller's own list, not a copy. The first-search,
        /// compare and import workers, CheckMusicFolderExist, GetAllMonitorFiles and the Add*Folder
        /// methods all dereference it, so FirstImportMusic must run first. Adding to it while a
        /// worker's foreach is walking it makes that enumeration throw InvalidOperationException.
        /// </summary>
        private List<FolderInfo> _musicFolderList = null;
        /// <summary>
        /// Category lookup that MakeOtherCategory uses to reuse the single Other entry; cleared and
        /// dropped by Dispose.
        /// </summary>
        private Dictionary<string, CategoryInfo> _dicCategory = null;

        /// <summary>
        /// Receives the compare worker's final remove queue, the same instance rather than a copy;
        /// CancelAnalysis empties it.
        /// </summary>
        private Queue<MusicInfo> _queueAnalyseTask = null;
        /// <summary>
        /// Replaced wholesale by each DeleteAnalysisFolder call and drained by the delete worker.
        /// </summary>
        private Queue<string> _queueDeleteAnalysisTask = null;

        // use for check the file path
        private Dictionary<string, MusicInfo> _dictMusicInfo = null;

        /// <summary>
        /// Set in the catch blocks of the first-search, delete, compare and import workers; only
        /// InitMusicManageThread clears it.
        /// </summary>
        private bool _bThreadError = false;
        /// <summary>
        /// Makes a second Dispose call do nothing.
        /// </summary>
        private bool _bDisposed = false;

        #endregion

        /// <summary>
        /// Null after Dispose has run.
        /// </summary>
        public MusicDB MusicDB
        {
            get { return _musicDB; }
        }

        #region Constructor
        /// <summary>
        /// Private so that Instance is the only way to get an object; the worker setup lives in
        /// InitManageInstance.
        /// </summary>
        private MusicManage()
        {
        }

        /// <summary>
        /// Fetches the database singleton and wires the five workers. None enables
        /// WorkerSupportsCancellation; runs stop cooperatively by reading the flags, and a DoWork
        /// handler that sets e.Cancel = true makes its RunWorkerCompletedEventArgs.Cancelled true.
        /// </summary>
        void InitManageInstance()
        {
            _musicDB = MusicDB.Instance();

            _bwFirstSearch = new BackgroundWorker();
            _bwFirstSearch.DoWork += new DoWorkEventHandler(_bwFirstSearch_DoWork);
            _bwFirstSearch.RunWorkerCompleted += new RunWorkerCompletedEventHandler(_bwFirstSearch_RunWorkerCompleted);

            _bwDelAnalysisFolder = new BackgroundWorker();
            _bwDelAnalysisFolder.DoWork += new DoWorkEventHandler(_bwDelAnalysisFolder_DoWork);
            _bwDelAnalysisFolder.RunWorkerCompleted += new RunWorkerCompletedEventHandler(_bwDelAnalysisFolder_RunWorkerCompleted);

            _bwCompare = new BackgroundWorker();
            _bwCompare.DoWork += new DoWorkEventHandler(_bwCompare_DoWork);
            _bwCompare.RunWorkerCompleted += new RunWorkerCompletedEventHandler(_bwCompare_RunWorkerCompleted);

            _bwImport = new BackgroundWorker();
            _bwImport.DoWork += new DoWorkEventHandler(_bwImport_DoWork);
            _bwImport.RunWorkerCompleted += new RunWorkerCompletedEventHandler(_bwImport_RunWorkerCompleted);

            _bwCreateWave = new BackgroundWorker();
            _bwCreateWave.DoWork += new DoWorkEventHandler(_bwCreateWave_DoWork);
            _bwCreateWave.RunWorkerCompleted += new RunWorkerCompletedEventHandler(_bwCreateWave_RunWorkerCompleted);
        }

        #endregion
        /// <summary>
        /// Double-checked creation: the outer test skips the lock once an instance exists, and the
        /// inner one stops two threads that both passed the outer test from creating two objects.
        /// Dispose sets _instance back to null, so the next call builds and wires a fresh manager.
        /// </summary>
        public static MusicManage Instance()
        {
            if (_instance == default(MusicManage))
            {
                lock (_padlock)
                {
                    if (_instance == default(MusicManage))
                    {
                        LogHelper.Log("Music Manage new instance");
                        _instance = new MusicManage();
                        _instance.InitManageInstance();
                    }
                }
            }
            return _instance;
        }

        #region event handle
        /// <summary>
        /// Refreshes the library view in stages: report Analye, scan each monitored folder, reset
        /// each folder's playlist states, collect one CategoryInfo per distinct category from the
        /// ID3 list and from the download folder, then report the categories and Complete.
        /// _bRestartSearch is checked between stages so a cancel request ends the run with e.Cancel
        /// set; exceptions are logged and set _bThreadError instead of reaching RunWorkerCompleted
        /// as e.Error.
        /// </summary>
        void _bwFirstSearch_DoWork(object sender, DoWorkEventArgs e)
        {
            try
            {
                // Used only for the timing logs; it is reset and restarted after each stage so
                // every log line shows that stage's time alone.
                Stopwatch sw = new Stopwatch();
                sw.Start();
                //Check the playlist that be removed and add the new folder into musci list.
                MusicImportArgs importArgs = new MusicImportArgs();
                importArgs.SyncState = SyncState.Analye;
                ReportProgress(importArgs);

                // May return early when a restart is requested, which the check below turns into a
                // cancelled run.
                ChooseMP3InListing();

                LogHelper.Log("===== find out all mp3 cost time: " + sw.ElapsedMilliseconds + "========");

                sw.Reset();
                sw.Start();

                if (_bRestartSearch)
                {
                    e.Cancel = true;
                    return;
                }
                //Read the Category of the Music and show it on the left nevgation.
                Hashtable MusicAttributions = ReadMP3Id3Info.GetMP3List(null);

                LogHelper.Log("===== ReadMP3Id3InfoGetMP3List cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();
                sw.Start();

                // Tracks categories already emitted, so each category gets one CategoryInfo whose
                // Folders holds the folder from the first file met with it; later files in the
                // same category add nothing. Hashtable enumeration order is unspecified, so which
                // folder wins is not fixed.
                Hashtable dical = new Hashtable();

                MuiscCategoryArgs categoryArgs = new MuiscCategoryArgs();

                // With a null playlist dictionary, InitFolderInfo sets each name in the folder's
                // listPlaylistName to notChange and leaves other keys in DicCategoryState as they
                // were.
                foreach (FolderInfo f in _musicFolderList)
                {
                    InitFolderInfo(f, null);
                }

                LogHelper.Log("===== InitFolderInfo cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();
                sw.Start();

                //init tree node UI
                foreach (MusicInfo m in MusicAttributions.Values)
                {
                    if (_bRestartSearch)
                    {
                        e.Cancel = true;
                        return;
                    }

                    // The category folder is taken as the file's grandparent directory: for
                    // C:\Lib\Pop\song.mp3 it is C:\Lib. getParentFile returns null above a root,
                    // so a file without two parent levels throws here and ends the run through the
                    // catch.
                    java.io.File file = new java.io.File(m.FilePath);
                    // The true/false result is not used; the call matters for its side effect of
                    // adding an Other or Music entry with state Add to the first monitored folder.
                    MusicSearch.EnsureOnlyOnePath(m.MusicCategory, file.getParentFile().getParentFile().getAbsolutePath(), _musicFolderList, MonitorState._Music);

                    if (!dical.ContainsKey(m.MusicCategory))
                    {
                        CategoryInfo c = new CategoryInfo();
                        c.Category = m.MusicCategory;
                        c.Folders = new List<string> { file.getParentFile().getParentFile().getAbsolutePath() };
                        categoryArgs.AddCategory(m.MusicCategory, c);
                        dical.Add(m.MusicCategory, c);
                    }
                }

                LogHelper.Log("===== result add to category arg cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();
                sw.Start();

                // An empty string or a missing directory skips the download stage.
                string downloadFolder = _musicDB.GetDownloadMusicFolder();

                if ((downloadFolder != "") && System.IO.Directory.Exists(downloadFolder))
                {
                    // This FolderInfo exists only for this run and is not added to
                    // _musicFolderList; its categories are added only when no monitored file
                    // already supplied them, and they point at the download folder itself rather
                    // than a grandparent.
                    FolderInfo downloadFolderInfo = new FolderInfo();
                    downloadFolderInfo.MusicFolder = downloadFolder;
                    downloadFolderInfo.FolderType = FolderType.DownloadType;
                    InitFolderInfo(downloadFolderInfo, null);

                    foreach (MusicInfo m in downloadFolderInfo.MusicBillboard)
                    {
                        if (!dical.ContainsKey(m.MusicCategory))
                        {
                            CategoryInfo c = new CategoryInfo();
                            c.Category = m.MusicCategory;
                            c.Folders = new List<string> { downloadFolderInfo.MusicFolder };
                            categoryArgs.AddCategory(m.MusicCategory, c);
                            dical.Add(m.MusicCategory, c);
                        }
                    }

                    LogHelper.Log("===== deal with download mp3 cost time========" + sw.ElapsedMilliseconds + "========"); ;
                    sw.Reset();
                    sw.Start();
                }

                if (_bRestartSearch)
                {
                    e.Cancel = true;
                    return;
                }

                // Set before the categories are reported, so the import worker started later
                // passes true into its args.
                _bFirstSearch = true;

                categoryArgs.FinishImport = false;
                ReportProgress(categoryArgs);

                if (_bRestartSearch)
                {
                    e.Cancel = true;
                    return;
                }

                // RunWorkerCompleted reports Complete as well, so a run that reaches this point
                // reports it twice and a cancelled or failed run reports it once.
                MusicImportArgs mArgs = new MusicImportArgs();
                mArgs.SyncState = SyncState.Complete;
                ReportProgress(mArgs);
                
            }
            catch (Exception exe)
            {
                LogHelper.LogError(exe);
                _bThreadError = true;
            }
        }

        /// <summary>
        /// Runs whether the search finished, was cancelled or failed. IsBusy is already false when
        /// this handler runs, so StartAnalyseMp3 can launch the search worker again for a pending
        /// restart; otherwise the compare worker starts.
        /// </summary>
        void _bwFirstSearch_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            LogHelper.Log("MusicManage _bwFirstSearch_RunWorkerCompleted");

            MusicImportArgs mArgs = new MusicImportArgs();
            mArgs.SyncState = SyncState.Complete;
            ReportProgress(mArgs);

            StartAnalyseMp3();
        }

        /// <summary>
        /// Make sure the search result don't have the same item
        /// </summary>
        private void MergeMusicInfoList(Dictionary<string, MusicInfo> dicMusic, FolderInfo folderInfo)
        {
        }

        /// <summary>
        /// Starts a background full rescan sized by the number of entries, prunes the dictionary
        /// against the remove queue, then repeats ComPareMusicsFileTable while it returns
        /// eDupPlaylist, but only when the queue holds fewer than NumberofStep entries. With 3000
        /// entries ScanAllMusic2000 runs, with 5000 or more ScanAllMusic3000, and with 2000 or
        /// fewer neither; the started task is not awaited.
        /// </summary>
        private void CompareMusicList(MusicAnalysisArgs argsAnalysis, Dictionary<string, MusicInfo> musicHashTable, Queue<MusicInfo> listRemoveMusic)
        {
            if ((musicHashTable.Count > 2000) && (musicHashTable.Count < 5000))
            {
                Task taskScanAll2000 = new Task(ScanAllMusic2000);
                taskScanAll2000.Start();
            }
            else if (musicHashTable.Count >= 5000)
            {
                Task taskScanAll3000 = new Task(ScanAllMusic3000);
                taskScanAll3000.Start();
            }

            SearchCompareListtask(argsAnalysis, musicHashTable, listRemoveMusic, argsAnalysis.NumberofStep);

            if (listRemoveMusic.Count < argsAnalysis.NumberofStep)
            {
                // The loop body is empty; the call itself does the work and is repeated until it
                // returns something other than eDupPlaylist.
                while (Song_operation.ComPareMusicsFileTable(musicHashTable, listRemoveMusic, argsAnalysis) == CompareReturn.eDupPlaylist)
                {
                }
            }
        }

        /// <summary> 
        /// Compare the music list in disk and music list in database and find out These music should remove from database
        /// </summary>
        /// <param name="argsAnalysis">Information about result of comparing and and upload to db</param>
        /// <param name="musicHashTable">All the mp3 in music list</param>
        /// <param name="listRemoveMusic">The result of mp3 be compare</param>
        private void SearchCompareListtask(MusicAnalysisArgs argsAnalysis, Dictionary<string, MusicInfo> musicHashTable, Queue<MusicInfo> listRemoveMusic, int numberOfStep)
        {
            // Iterates a snapshot of listRemoveMusic, so entries enqueued during the loop are not
            // visited. An entry whose FilePath is a key in musicHashTable has that key removed; an
            // entry not found is enqueued only if the queue does not already hold it. An empty
            // queue leaves the dictionary unchanged.
            ConcurrentQueue<MusicInfo> listRemoveTestMusicsasConcurrent = new ConcurrentQueue<MusicInfo>(listRemoveMusic);
            Parallel.ForEach(listRemoveTestMusicsasConcurrent, (music, state) =>
            {
                // Break stops new iterations from starting; iterations already running on other
                // threads still finish.
                if (_bExitThread)
                {
                    state.Break();
                    return;
                }

                if (_bRestartSearch == false)
                {
                    // A null entry ends the loop the same way as an exit request.
                    if (null == music)
                    {
                        state.Break();
                        return;
                    }

                    MusicInfo musicInfo;
                    // Dictionary and Queue are not safe for concurrent writes, so every lookup and
                    // removal runs under the dictionary's lock, and enqueueing also takes the
                    // queue's lock, always in that order.
                    lock (musicHashTable)
                    {
                        if (musicHashTable.TryGetValue(music.FilePath, out musicInfo))
                        {
                            musicHashTable.Remove(music.FilePath);
                        }
                        else if (listRemoveMusic.Contains(music) == false)
                        {
                            lock (listRemoveMusic)
                            {
                                listRemoveMusic.Enqueue(music);
                            }
                        }
                    }
                }
            });
        }

        /// <summary>
        /// Make sure the list result don't have the same item
        /// </summary>
        private void RemoveDuplicateMusic()
        {
        }

        /// <summary>
        /// Drains the queue one entry at a time and checks _bExitThread after each, so Dispose can
        /// end it early with the rest left queued.
        /// </summary>
        void _bwDelAnalysisFolder_DoWork(object sender, DoWorkEventArgs e)
        {
            try
            {
                while (_queueDeleteAnalysisTask.Count > 0)
                {
                    _queueDeleteAnalysisTask.Dequeue();

                    if (_bExitThread)
                    {
                        e.Cancel = true;
                        break;
                    }
                }
            }
            catch (Exception exe)
            {
                LogHelper.LogError(exe);
                _bThreadError = true;
            }
        }

        /// <summary>
        /// OnSubThreadDone is called whether the run finished or was cancelled.
        /// </summary>
        void _bwDelAnalysisFolder_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            OnSubThreadDone();
        }

        /// <summary>
        /// Builds a path-keyed map of every file listed under each playlist folder and each
        /// monitored folder, prunes it against a remove queue with parallel passes, lets the song
        /// table compare the two until it stops returning eDupPlaylist, syncs file info, and leaves
        /// the remaining queue in _queueAnalyseTask. Exceptions are logged and set _bThreadError;
        /// e.Result then stays null.
        /// </summary>
        void _bwCompare_DoWork(object sender, DoWorkEventArgs e)
        {
            try
            {
                Stopwatch sw = new Stopwatch();
                sw.Start();

                LogHelper.Log("_bwCompare_DoWork start ");

                // Keys are folder paths; the loop below adds any monitored folder the playlist
                // table lacks, so every monitored folder is covered by the parallel pass.
                Hashtable allSongInlisting = Song_operation.GetMusicPathFromPlaylistsTable();

                LogHelper.Log("_bwCompare_DoWork  GetMusicPathFromPlaylistsTable ");

                foreach (FolderInfo f in _musicFolderList)
                {
                    if (!allSongInlisting.ContainsKey(f.MusicFolder))
                    {
                        LogHelper.Log("MusicManage ------------" + f.MusicFolder);

                        allSongInlisting.Add(f.MusicFolder, f.DicCategoryState);
                    }
                    else if (f.DicCategoryState.Count > 0)
                    {
                        LogHelper.Log("MusicManage ------------" + f.MusicFolder);
                    }
                }

                LogHelper.Log("_bwCompare_DoWork  PlaylistsTable ---------------------------------------- Done ");

                ConcurrentDictionary<string, MusicInfo> musicDictionary = new ConcurrentDictionary<string, MusicInfo>();

                // Each folder is mapped back to its FolderInfo through GetMusicFolderIndex; an
                // index outside _musicFolderList throws ArgumentOutOfRangeException, which
                // Parallel.ForEach wraps in an AggregateException caught by the outer catch.
                Parallel.ForEach(allSongInlisting.Cast<DictionaryEntry>(), (folder, state) =>
                {
                    string folderKey = (string)folder.Key;

                    FolderInfo temp = new FolderInfo();
                    temp.MusicFolder = folderKey;

                    int musicFolderIndex = GetMusicFolderIndex(temp);

                    foreach (MusicInfo m in _musicFolderList[musicFolderIndex].MusicBillboard)
                    {
                        // MusicFolder is overwritten on shared MusicInfo objects from
                        // _musicFolderList, so the billboard entries themselves are changed, not
                        // copies.
                        m.MusicFolder = folderKey;
                        // TryAdd keeps the first MusicInfo stored for a path, so a path seen under
                        // two folders is stored once and which one wins depends on thread timing.
                        musicDictionary.TryAdd(m.FilePath, m);
                    }

                    LogHelper.Log("_bwCompare_DoWork  end  =====");
                });

                LogHelper.Log("_bwCompare_DoWork  BuildSongsIndexByMusicFolder ---------------------------------------- Done ");
                LogHelper.Log("===== _bwCompare_DoWork and result add to musicdictionaryBuildSongsIndexByMusicFolder cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();
                sw.Start();

                // Copied into a plain Dictionary because SearchCompareListtask takes that type and
                // does its own locking.
                _dictMusicInfo = new Dictionary<string, MusicInfo>(musicDictionary);
                Queue<MusicInfo> listRemoveTestMusics = new Queue<MusicInfo>();

                MusicAnalysisArgs anaArgs = new MusicAnalysisArgs();
                // NumberofStep starts as the integer value of ImportStep.Done and is used below as
                // a size threshold for the queue; the third branch overwrites it with the queue's
                // current count.
                anaArgs.Index = (int)ImportStep.ReadInfo;
                anaArgs.NumberofStep = (int)ImportStep.Done;
                anaArgs.MusicHash = _dictMusicInfo;

                // Same thresholds as CompareMusicList; the task runs alongside the comparison
                // below and is not waited for.
                if ((_dictMusicInfo.Count > 2000) && (_dictMusicInfo.Count < 5000))
                {
                    Task taskScanAll2000 = Task.Factory.StartNew(ScanAllMusic2000);
                }
                else if (_dictMusicInfo.Count >= 5000)
                {
                    Task taskScanAll3000 = Task.Factory.StartNew(ScanAllMusic3000);
                }

                LogHelper.Log("_bwCompare_DoWork  taskScanAll3000 ");

                anaArgs.DependMusicState = MonitorState._Music;
                SearchCompareListtask(anaArgs, _dictMusicInfo, listRemoveTestMusics, anaArgs.NumberofStep);

                LogHelper.Log("_bwCompare_DoWork  SearchCompareListtask Done ");

                // Chooses how far the comparison goes. When both counts are 2000 or below, or when
                // the queue count and the dictionary count minus the queue count are both within
                // NumberofStep, ComPareMusicsFileTable is repeated unchanged; otherwise each round
                // re-prunes with NumberofStep set to the queue size and album-artist matching on.
                // Example: a queue of 2500 and 3000 entries take the third branch; if pruning
                // leaves the queue at 2500, 2500 <= 2500 ends the loop after one round.
                if ((listRemoveTestMusics.Count <= 2000) && (_dictMusicInfo.Count <= 2000))
                {
                    // show all mp3
                    while (Song_operation.ComPareMusicsFileTable(_dictMusicInfo, listRemoveTestMusics, anaArgs) == CompareReturn.eDupPlaylist)
                    {
                        // will not running in here
                        // will show all result in database
                    }
                }
                else if ((listRemoveTestMusics.Count <= anaArgs.NumberofStep) && ((_dictMusicInfo.Count - listRemoveTestMusics.Count) <= anaArgs.NumberofStep))
                {
                    // show all mp3
                    while (Song_operation.ComPareMusicsFileTable(_dictMusicInfo, listRemoveTestMusics, anaArgs) == CompareReturn.eDupPlaylist)
                    {
                        // will not running in here
                        // will show all result in database
                    }
                }
                else
                {
                    // show only one mp3 for each folder in database search result
                    while (Song_operation.ComPareMusicsFileTable(_dictMusicInfo, listRemoveTestMusics, anaArgs) == CompareReturn.eDupPlaylist)
                    {
                        // A copy taken before this round's pruning, so the args keep the queue as
                        // it was.
                        anaArgs.ListRestSearchMusic = new Queue<MusicInfo>(listRemoveTestMusics);
                        anaArgs.NumberofStep = listRemoveTestMusics.Count;
                        anaArgs.FlagMatchAlbumArtist = true;

                        SearchCompareListtask(anaArgs, _dictMusicInfo, listRemoveTestMusics, anaArgs.NumberofStep);

                        if ((listRemoveTestMusics.Count <= 2000) && (_dictMusicInfo.Count <= 2000))
                        {
                            break;
                        }

                        if (listRemoveTestMusics.Count <= anaArgs.NumberofStep)
                        {
                            break;
                        }
                    }
                }

                LogHelper.Log("===== _bwCompare_DoWork and result add to SearchCompareListtask cost time========" + sw.ElapsedMilliseconds + "========"); ; ;
                sw.Reset();                
                sw.Start();
                LogHelper.Log("_bwCompare_DoWork  ComPareMusicsFileTable Done ");

                // following step can let new mp3 can be found in library
                // before that the scanAllMusic  had been done.
                SyncFileInfo(_dictMusicInfo, listRemoveTestMusics);
                Thread.Sleep(10);

                LogHelper.Log("_bwCompare_DoWork  SyncFileInfo Done ");

                //try comare again in case of first compare wrong
                if (listRemoveTestMusics.Count > 0)
                {
                    // A second table lookup for paths still queued; skipped when nothing is left.
                    Song_operation.GetMusicsFromTable(listRemoveTestMusics, anaArgs);
                }
                // From here the compare result lives only in _queueAnalyseTask, which
                // CancelAnalysis can empty.
                _queueAnalyseTask = listRemoveTestMusics;
                // Clear also empties anaArgs.MusicHash, since it refers to this same dictionary.
                _dictMusicInfo.Clear();
                _dictMusicInfo = null;

                LogHelper.Log("===== _bwCompare_DoWork and song op cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();                
                sw.Start();

                // Passed to the completion handler, which only logs it.
                e.Result = _bRestartSearch;
            }
            catch (Exception exe)
            {
                LogHelper.LogError(exe);
                _bThreadError = true;
            }
            LogHelper.Log("{If don't have a problem then would not show this messages!}I am Jingle Bells;_bwCompare_DoWork");
        }

        /// <summary>
        /// Logs the restart flag and the queue size, then calls OnSubThreadDone; it starts no
        /// further worker.
        /// </summary>
        void _bwCompare_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            LogHelper.Log("_bwCompare_RunWorkerCompleted _bRestartSearch:" + e.Result + " count:" + (_queueAnalyseTask == null ? 0 : _queueAnalyseTask.Count));

            OnSubThreadDone();
        }

        /// <summary>
        /// For each monitored folder and each category key in its DicCategoryState, reports one
        /// RepolaceCatalogueImportArgs twice: first as constructed and then with SyncState.Import.
        /// The same object is reported both times, so a subscriber that keeps it sees the later
        /// state. Exit and restart requests are checked per folder and per category; the inner
        /// break only leaves the category loop, and the next folder check or the final check sets
        /// e.Cancel.
        /// </summary>
        void _bwImport_DoWork(object sender, DoWorkEventArgs e)
        {
            try
            {
                foreach (FolderInfo folder in _musicFolderList)
                {
                    if (_bExitThread)
                    {
                        e.Cancel = true;
                        break;
                    }
                    else if (_bRestartSearch)
                    {
                        e.Cancel = true;
                        break;
                    }
                    LogHelper.Log("MusicMannage listDicCategoryInfo Count: " + folder.DicCategoryState.Count.ToString());

                    foreach (KeyValuePair<string, PlaylistState> cState in folder.DicCategoryState)
                    {
                        if (_bExitThread)
                        {
                            e.Cancel = true;
                            break;
                        }
                        else if (_bRestartSearch)
                        {
                            e.Cancel = true;
                            break;
                        }
                        LogHelper.Log("MusicManager Category: " + cState.Key);

                        RepolaceCatalogueImportArgs argsRep = new RepolaceCatalogueImportArgs(cState.Key, _bFirstSearch);

                        argsRep.MusicFolder = folder.MusicFolder;
                        ReportProgress(argsRep);

                        argsRep.SyncState = SyncState.Import;
                        ReportProgress(argsRep);
                    }
                }

                if (_bExitThread)
                {
                    e.Cancel = true;
                }
                else if (_bRestartSearch)
                {
                    e.Cancel = true;
                }
            }
            catch (Exception exe)
            {
                LogHelper.LogError(exe);
                _bThreadError = true;
            }
        }

        /// <summary>
        /// Hands over to StartAnalyseMp3 whether the import finished or was cancelled; that method
        /// picks a new search when _bRestartSearch is set and the compare worker otherwise.
        /// </summary>
        void _bwImport_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            StartAnalyseMp3();
        }

        /// <summary>
        /// Works on a copy of _listAddRingTone taken at the start; paths added while this runs
        /// are left in the list for the next run.
        /// </summary>
        void _bwCreateWave_DoWork(object sender, DoWorkEventArgs e)
        {
            try
            {
                List<string> listPath;
                // The copy and its count are taken under one lock so completion removes exactly
                // what this run handled.
                lock (_listAddRingTone)
                {
                    listPath = new List<string>(_listAddRingTone);
                    _iCreateWaveCount = listPath.Count;
                }
                List<MusicInfo> listInfo = new List<MusicInfo>();

                UploadWaveArgs uArgs = new UploadWaveArgs();

                // Analye, Import and Complete go out on the same UploadWaveArgs object, in that
                // order.
                uArgs.SyncState = SyncState.Analye;
                ReportProgress(uArgs);

                FillUploadWaveInfo(listPath, listInfo);

                // The only exit check; once past it the run finishes the whole batch.
                if (_bExitThread)
                {
                    e.Cancel = true;
                    return;
                }

                uArgs.SyncState = SyncState.Import;
                ReportProgress(uArgs);

                // only import the mp3
                listInfo = Mp3FileInfo.GetMusicFileInfo(listInfo);

                // transform into database
                HandleUploadWaves(listInfo);

                uArgs.SyncState = SyncState.Complete;
                ReportProgress(uArgs);
            }
            catch (Exception exe)
            {
                LogHelper.LogError(exe);
            }
        }

        /// <summary>
        /// Resets the restart, exit and error flags for the next run and removes the paths the
        /// worker took; paths added meanwhile start a new run.
        /// </summary>
        void _bwCreateWave_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            // Cancelled is true only when DoWork set e.Cancel on an exit request.
            bool bRestart = !e.Cancelled;
            InitMusicManageThread();
            lock (_listAddRingTone)
            {
                // A normal end drops the handled prefix; a cancelled run drops every pending path.
                if (bRestart)
                {
                    _listAddRingTone.RemoveRange(0, _iCreateWaveCount);
                }
                else
                {
                    _listAddRingTone.Clear();
                }
                // A new run starts only after a normal end that left paths added meanwhile.
                bRestart = bRestart && _listAddRingTone.Count > 0;
            }
            if (bRestart)
            {
                // IsBusy is already false inside the completion handler, so this start is not
                // skipped by the busy check.
                StartCreateMp3Wave();
            }
        }
        #endregion

        #region Public Function
        /// <summary>
        /// Appends the path and starts the worker; when it is already busy, the path waits in the
        /// list and is handled by a run started when the current run completes.
        /// </summary>
        public void AddRingTones(string fileName)
        {
            // Only NullReferenceException is caught and logged; any other exception reaches the
            // caller.
            try
            {
                LogHelper.Log("AddRingTones");
                lock (_listAddRingTone)
                {
                    _listAddRingTone.Add(fileName);
                }

                StartCreateMp3Wave();
            }
            catch (NullReferenceException nullExp)
            {
                LogHelper.LogError(nullExp);
            }
        }

        /// <summary>
        /// Same as the single-path overload but without the try; a null listFiles makes AddRange
        /// throw ArgumentNullException.
        /// </summary>
        public void AddRingTones(List<string> listFiles)
        {
            LogHelper.Log("MusicMenager AddRingTones");

            lock (_listAddRingTone)
            {
                _listAddRingTone.AddRange(listFiles);
            }

            StartCreateMp3Wave();
        }

        /// <summary>
        /// Stores the caller's list itself, so later AddMusicFolder calls are visible to the caller
        /// and the caller's changes reach the workers. _bFirstSearch is cleared after the import
        /// worker has been started.
        /// </summary>
        public void FirstImportMusic(List<FolderInfo> listFolderInfo)
        {
            _musicFolderList = listFolderInfo;

            StartImportMusic();

            _bFirstSearch = false;
        }

        /// <summary>
        /// Throws InvalidOperationException if the import worker is still running.
        /// </summary>
        public void StartImportMusic()
        {
            _bwImport.RunWorkerAsync();
        }

        /// <summary>
        /// Consumes a pending restart request: the flag is cleared and the first-search worker runs
        /// instead of the compare worker.
        /// </summary>
        public void StartAnalyseMp3()
        {
            if (_bRestartSearch)
            {
                _bRestartSearch = false;
                RestartSearch();
            }
            else
            {
                _bwCompare.RunWorkerAsync();
            }
        }

        /// <summary>
        /// Calling this while the delete worker is busy throws InvalidOperationException from
        /// RunWorkerAsync.
        /// </summary>
        public void DeleteAnalysisFolder(List<string> listFolders)
        {
            _queueDeleteAnalysisTask = new Queue<string>(listFolders);

            _bwDelAnalysisFolder.RunWorkerAsync();
        }

        /// <summary>
        /// The single entry point for the wave worker; when it is busy this returns, and the queued
        /// paths are picked up by the restart in its completion handler.
        /// </summary>
        public void StartCreateMp3Wave()
        {
            if (_bwCreateWave.IsBusy)
            {
                LogHelper.Log("_bwCreateWave.RunWorkerAsync is Busy");
                return;
            }
            _bwCreateWave.RunWorkerAsync();
        }
        /// <summary>
        /// Covers the four library workers; the wave worker is not included, unlike in Dispose,
        /// which waits for all five.
        /// </summary>
        public bool SubThreadRunning()
        {
            return _bwFirstSearch.IsBusy ||
                _bwDelAnalysisFolder.IsBusy ||
                _bwCompare.IsBusy ||
                _bwImport.IsBusy;
        }

        /// <summary>
        /// Empties the pending analysis queue and sets the restart flag, so running workers cancel
        /// at their next check and the next StartAnalyseMp3 launches a fresh search.
        /// </summary>
        public void CancelAnalysis()
        {
            if (_queueAnalyseTask != null)
            {
                _queueAnalyseTask.Clear();
            }

            // if it's synning will remove it.
            _bCancelAnalysis = true;
            // if there is still a lof of file wait to be deleted will also remove it.
            _bRestartSearch = true;
        }

        #region Static Inteface

        /// <summary>
        /// Decides whether a category folder may be added and marks the first monitored folder.
        /// When the Dependent_Other bit is absent from MonitorState._Music, a Music or eCate_Other
        /// category is treated as Music, and any monitored folder already holding Music blocks the
        /// add; a folder matching inputFolder ignoring case also returns false. Example: bit
        /// absent, category Music, one folder A without Music, inputFolder B: A gets Music = Add
        /// and true is returned; a repeat call now finds Music in A and returns false.
        /// </summary>
        public static bool EnsureOnlyOnePath(string inputCategory, string inputFolder,
            List<FolderInfo> musicFolderList, MonitorState MonitorState)
        {
            if ((MonitorState._Music & MonitorState.Dependent_Other) != MonitorState.Dependent_Other)
            {
                if (inputCategory == MusicCategory.Music.ToString() ||
                    MusicOperation.eCate_Other == inputCategory)
                {
                    inputCategory = MusicCategory.Music.ToString();
                }
            }

            foreach (FolderInfo f in musicFolderList)
            {
                if (inputFolder.ToLower() == f.MusicFolder.ToLower())
                {
                    return false;
                }
                else if ((MonitorState._Music & MonitorState.Dependent_Other) != MonitorState.Dependent_Other)
                {
                    if (f.DicCategoryState.ContainsKey(MusicCategory.Music.ToString()))
                    {
                        return false;
                    }
                }
            }


            if (MusicCategory.Other.ToString() == inputCategory ||
                MonitorState.Dependent_Other == (MonitorState._Music & MonitorState.Dependent_Other))
            {
                // An empty musicFolderList skips the loop above, so this indexing throws
                // ArgumentOutOfRangeException.
                if (false == musicFolderList[0].DicCategoryState.ContainsKey(MusicCategory.Other.ToString()))
                {
                    musicFolderList[0].DicCategoryState[MusicCategory.Other.ToString()] = PlaylistState.Add;
                }
            }

            if (MusicCategory.Music.ToString() == inputCategory)
            {
                if (false == musicFolderList[0].DicCategoryState.ContainsKey(MusicCategory.Music.ToString()))
                {
                    musicFolderList[0].DicCategoryState[MusicCategory.Music.ToString()] = PlaylistState.Add;
                }
            }

            return true;
        }

        /// <summary>
        /// Returns false when either path contains the other, using case-sensitive string IndexOf,
        /// and true otherwise. Both C:\Music\Pop and C:\Music2 collide with an existing C:\Music,
        /// while a path differing only in letter case does not.
        /// </summary>
        public bool CheckMusicFolderExist(string musicFolder)
        {
            LogHelper.Log("MusicManage userInputFolder: " + musicFolder);

            foreach (FolderInfo f in _musicFolderList)
            {
                LogHelper.Log("MusicManage checkmusicFolder: " + f.MusicFolder);
                if ((musicFolder.IndexOf(f.MusicFolder) != -1) ||
                    (f.MusicFolder.IndexOf(musicFolder) != -1))
                {
                    LogHelper.Log("MusicManage indexOf folder path");

                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Returns a new list, so callers can change it freely, but the MusicInfo objects are the
        /// ones held in each folder's MusicBillboard.
        /// </summary>
        public List<MusicInfo> GetAllMonitorFiles()
        {
            List<MusicInfo> listMonitorFiles = new List<MusicInfo>();

            if (_musicFolderList.Count == 0)
            {
                return listMonitorFiles;
            }

            foreach (FolderInfo f in _musicFolderList)
            {
                listMonitorFiles.AddRange(f.MusicBillboard.ToArray());
            }

            return listMonitorFiles;
        }

        /// <summary>
        /// FolderType is set before the overlap check, so a rejected fInfo still leaves with
        /// MusicFolderType.
        /// </summary>
        public bool AddMusicFolder(FolderInfo fInfo)
        {
            LogHelper.Log("MusicManag AddMusicFolder ");
            // need the state to determine which folder to delete.
            fInfo.FolderType = FolderType.MusicFolderType;
            if (CheckMusicFolderExist(fInfo.MusicFolder))
            {
                _musicFolderList.Add(fInfo);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Same as AddMusicFolder but with RingtonesFolderType.
        /// </summary>
        public bool AddRingtoneFolder(FolderInfo fInfo)
        {
            LogHelper.Log("RingtoneFolder AddRingtoneFolder ");
            fInfo.FolderType = FolderType.RingtonesFolderType;
            if (CheckMusicFolderExist(fInfo.MusicFolder))
            {
                _musicFolderList.Add(fInfo);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns null for a folder with no billboard entries. Otherwise it resets the folder's
        /// playlist states, reuses or creates the one Other entry in _dicCategory, and sets its
        /// Folders to this folder alone, replacing any folder stored by an earlier call.
        /// </summary>
        public CategoryInfo MakeOtherCategory(FolderInfo fInfo)
        {
            if (fInfo.MusicBillboard.Count > 0)
            {
                InitFolderInfo(fInfo, null);

                CategoryInfo categoryInfo = new CategoryInfo();
                if (_dicCategory.ContainsKey(MusicCategory.Other.ToString()))
                {
                    categoryInfo = (CategoryInfo)_dicCategory[MusicCategory.Other.ToString()];
                }
                else
                {
                    categoryInfo.Category = MusicCategory.Other.ToString();
                    _dicCategory.Add(MusicCategory.Other.ToString(), categoryInfo);
                }

                categoryInfo.Folders = new List<string> { fInfo.MusicFolder };

                return categoryInfo;
            }

            return null;
        }

        /// <summary>
        /// Returns the first folder in the list; an empty list throws ArgumentOutOfRangeException.
        /// </summary>
        private FolderInfo GetOtherCategoryInfo(List<FolderInfo> folderList, string folderPath)
        {
            LogHelper.Log("MusicManage GetOtherCategoryInfo MusicManage may be cause crash!");
            // may cause exception here
            return folderList[0];
        }
        #endregion

        /// <summary>
        /// Sets the exit flag and then blocks, polling every 100 ms, until every worker stops.
        /// Each poll also runs the thread's pending messages, since a worker started on the UI
        /// thread posts its RunWorkerCompleted there, and only that clears IsBusy.
        /// </summary>
        public void Dispose()
        {
            // Nothing below runs twice.
            if (!this._bDisposed)
            {
                // Read by the import, delete and wave workers and by the parallel pruning loop.
                _bExitThread = true;

                while (_bwFirstSearch.IsBusy ||
                    _bwDelAnalysisFolder.IsBusy ||
                    _bwCompare.IsBusy ||
                    _bwImport.IsBusy ||
                    _bwCreateWave.IsBusy)
                {
                    System.Windows.Forms.Application.DoEvents();
                    Thread.Sleep(100);
                }

                // Collections are emptied before the references are dropped.
                if (_dicCategory != null)
                {
                    _dicCategory.Clear();
                    _dicCategory = null;
                }

                if (_queueAnalyseTask != null)
                {
                    _queueAnalyseTask.Clear();
                    _queueAnalyseTask = null;
                }

                if (_queueDeleteAnalysisTask != null)
                {
                    _queueDeleteAnalysisTask.Clear();
                    _queueDeleteAnalysisTask = null;
                }

                // _instance is normally this object, so these assignments null the same fields;
                // after them AddRingTones and AddWaves cannot be used on this object.
                if (_instance != null)
                {
                    _instance._bwCreateWave = null;
                    _instance._bwCompare = null;
                    _instance._bwDelAnalysisFolder = null;
                    _instance._bwFirstSearch = null;
                    _instance._bwImport = null;
                    _instance._bwCreateWave = null;
                    _instance._listAddRingTone.Clear();
                    _instance._listAddRingTone = null;
                    _instance._dicCategory = null;
                    _instance._musicFolderList = null;
                    _instance._dictMusicInfo = null;
                    _instance._queueDeleteAnalysisTask = null;
                    _instance._queueAnalyseTask = null;
                }

                if (_musicDB != null)
                {
                    _musicDB.Dispose();
                    _musicDB = null;
                }

                // Lets the next Instance call create a new manager.
                _instance = null;

                _bDisposed = true;

                GC.SuppressFinalize(this);
            }
        }
        #endregion

        /// <summary>
        /// Throws InvalidOperationException if the first-search worker is still running.
        /// </summary>
        public void RestartSearch()
        {
            _bwFirstSearch.RunWorkerAsync();
        }

        /// <summary>
        /// Same queuing as AddRingTones, without its logging or exception handling.
        /// </summary>
        public void AddWaves(string file)
        {
            lock (_listAddRingTone)
            {
                _listAddRingTone.Add(file);
            }

            StartCreateMp3Wave();
        }

        public void AddWaves(List<string> listFiles)
        {
            lock (_listAddRingTone)
            {
                _listAddRingTone.AddRange(listFiles);
            }

            StartCreateMp3Wave();
        }

        /// <summary>
        /// Called only by the wave worker's completion handler.
        /// </summary>
        private void InitMusicManageThread()
        {
            _bRestartSearch = false;
            _bExitThread = false;
            _bThreadError = false;
        }

        public void UpdateMusicDownloadFolder(string folder)
        {
            _musicDB.UpdateDownloadMusicFolder(folder);
        }

        public List<FolderInfo> GetDBMusicFolderInfoList()
        {
            return _musicDB.GetAll_MonitoredFolder();
        }

        /// <summary>
        /// Static so folders can be prepared without an instance.
        /// </summary>
        public static void InitFolderInfo(FolderInfo fInfo, Dictionary<string, PlaylistState> dicPlaylist)
        {
            MusicSearch.InitFolderInfo(fInfo, dicPlaylist);
        }

        /// <summary>
        /// For for those mp3 which is in normal music list
        /// </summary>
        private void ChooseMP3InListing()
        {
            // Created stopped; each iteration restarts it before timing the merge.
            Stopwatch sw = new Stopwatch();
            foreach (FolderInfo f in _musicFolderList)
            {
                // Checked between folders; the flag is also handed to the scan so it can stop
                // within a folder.
                if (_bRestartSearch) return;

                CheckSubFolder(f);

                // Music and ringtone folders are scanned the same way; a folder of any other type
                // is only merged.
                if (f.FolderType == FolderType.MusicFolderType)
                {
                    // Passing the field by ref lets the scan read its current value while it runs.
                    f.ScanMp3FolderWithTag(ref _bRestartSearch);
                }
                else if (f.FolderType == FolderType.RingtonesFolderType)
                {
                    f.ScanMp3FolderWithTag(ref _bRestartSearch);
                }

                sw.Reset();
                sw.Start();
                f.MergeFolderIniCategory();
                LogHelper.Log("===== MergeFolderIniCategory cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();
                sw.Start();
                MergeMusicInfoList(_dictMusicInfo, f);
                LogHelper.Log("===== and result add to MergeMusicInfoList cost time========" + sw.ElapsedMilliseconds + "========"); ;
                sw.Reset();
            }
        }
    }

    public partial class MusicSearch
    {
        /// <summary>
        /// Applies the same decisions as MusicManage.EnsureOnlyOnePath, with log lines added; the
        /// first-search worker calls this copy, so a rule change needs to be made in both.
        /// </summary>
        public static bool EnsureOnlyOnePath(string inputCategory, string inputFolder,
            List<FolderInfo> musicFolderList, MonitorState MonitorState)
        {
            if ((MonitorState._Music & MonitorState.Dependent_Other) != MonitorState.Dependent_Other)
            {
                LogHelper.Log("MusicSearch has No OtherCategory");

                if (inputCategory == MusicCategory.Music.ToString() || MusicOperation.eCate_Other == inputCategory)
                {
                    inputCategory = MusicCategory.Music.ToString();
                }
            }
            foreach (FolderInfo f in musicFolderList)
            {
                if (inputFolder.ToLower() == f.MusicFolder.ToLower())
                {
                    return false;
                }
                else if ((MonitorState._Music & MonitorState.Dependent_Other) != MonitorState.Dependent_Other)
                {
                    if (f.DicCategoryState.ContainsKey(MusicCategory.Music.ToString()))
                    {
                        return false;
                    }
                }
            }
            if (MusicCategory.Other.ToString() == inputCategory ||
                MonitorState.Dependent_Other == (MonitorState._Music & MonitorState.Dependent_Other))
            {
                if (false == musicFolderList[0].DicCategoryState.ContainsKey(MusicCategory.Other.ToString()))
                {
                    LogHelper.Log("MusicMangeEnsureOnlyOnePath AddOtherFolder ++++++++++++++++++++++++++++++++ set PlaylistState.add");
                    musicFolderList[0].DicCategoryState[MusicCategory.Other.ToString()] = PlaylistState.Add;
                }
            }

            if (MusicCategory.Music.ToString() == inputCategory)
            {
                if (false == musicFolderList[0].DicCategoryState.ContainsKey(MusicCategory.Music.ToString()))
                {
                    LogHelper.Log("MusicMangeEnsureOnlyOnePath AddOtherFolder ++++++++++++++++++++++++++++++++ set PlaylistState.delete");
                    musicFolderList[0].DicCategoryState[MusicCategory.Music.ToString()] = PlaylistState.Add;
                }
            }

            return true;
        }

        /// <summary>
        /// Fills fInfo.DicCategoryState from a playlist-state dictionary. When the folder has no
        /// playlist names and a dictionary is given, entries come from the dictionary; otherwise
        /// each playlist name is looked up, defaulting to notChange when the dictionary is null or
        /// lacks it. A folder whose directory is missing then gets Delete for every playlist name,
        /// and the result is logged.
        /// </summary>
        public static void InitFolderInfo(FolderInfo fInfo, Dictionary<string, PlaylistState> dicPlaylist)
        {
            LogHelper.Log("=== Start MusicMange InitFolderInfo " + fInfo.MusicFolder);

            // The FolderInfo don't have the playlist state info
            // ReadPlaylists will given the info
            if (0 == fInfo.listPlaylistName.Count && dicPlaylist != null)
            {
                foreach (KeyValuePair<string, PlaylistState> p in dicPlaylist)
                {
                    // Add or Delete on the Music or Other key, compared ignoring case, is copied
                    // as is and skips the rules below.
                    if (((PlaylistState.Add == p.Value) || (PlaylistState.Delete == p.Value)) &&
                    (p.Key.ToLower() == MusicCategory.Music.ToString().ToLower() || p.Key.ToLower() == MusicCategory.Other.ToString().ToLower()))
                    {
                        LogHelper.Log("MusicMange InitFolderInfo dicPlayList [key]:" + p.Key + "; [value]:" + Enum.GetName(typeof(PlaylistState), p.Value));
                        fInfo.DicCategoryState[p.Key] = p.Value;
                        continue;
                    }

                    // Parsing the enum's own name gives back the same value, so this is a plain
                    // test for Add or notChange.
                    if (p.Value == (PlaylistState)Enum.Parse(typeof(PlaylistState), PlaylistState.Add.ToString()) ||
                        p.Value == (PlaylistState)Enum.Parse(typeof(PlaylistState), PlaylistState.notChange.ToString()))
                    {
                        // This holds when MonitorState._Music has no bits outside Dependent_Music.
                        // In that mode an Add or notChange entry is copied only if a file named
                        // folder, separator, key and CATEGORY_SUFFIX exists; without the file the
                        // entry is skipped.
                        if (MonitorState._Music == (MonitorState._Music & MonitorState.Dependent_Music))
                        {
                            if (File.Exists(fInfo.MusicFolder + Path.DirectorySeparatorChar + p.Key + Mp3FileHelper.CATEGORY_SUFFIX))
                            {
                                fInfo.DicCategoryState[p.Key] = (PlaylistState)p.Value;
                                continue;
                            }
                        }
                        else if (MonitorState._Music == (MonitorState._Music & MonitorState.Dependent_Other) &&
                                 p.Key.ToLower().CompareTo(MusicCategory.Music.ToString().ToLower()) != 0)
                        {
                            fInfo.DicCategoryState[p.Key] = (PlaylistState)p.Value;
                            continue;
                        }
                        else if (p.Key.ToLower().CompareTo(MusicCategory.Music.ToString().ToLower()) != 0)
                        {
                            //don't cancel the folder    Music    to add it to database.
                            fInfo.DicCategoryState[p.Key] = (PlaylistState)p.Value;
                        }
                    }
                    else
                    {
                        // Any other state is copied unchanged.
                        fInfo.DicCategoryState[p.Key] = (PlaylistState)p.Value;
                    }
                }
            }
            else
            {
                // Example: names Pop and Jazz with a dictionary holding only Pop = Delete: Pop is
                // Delete but not Music or Other, and is neither notChange nor Add, so Delete is
                // copied; Jazz is absent and becomes notChange.
                foreach (string folderName in fInfo.listPlaylistName)
                {
                    LogHelper.Log("MusicMange InitFolderInfo [key]:" + folderName);

                    // Without a dictionary every name becomes notChange.
                    if (dicPlaylist == null)
                    {
                        fInfo.DicCategoryState[folderName] = (PlaylistState)PlaylistState.notChange;
                        LogHelper.Log("MusicManage InitFolderInfo------ PlaysetState.notChange:  ---" + folderName);
                        continue;
                    }

                    if (dicPlaylist.ContainsKey(folderName))
                    {
                        if ((PlaylistState.Add == dicPlaylist[folderName]) || (PlaylistState.Delete == dicPlaylist[folderName]))
                        {
                            LogHelper.Log("MusicMange InitFolderInfo dicPlayList [key]:" + folderName + "; [value]:" + Enum.GetName(typeof(PlaylistState), dicPlaylist[folderName]));
                            if (folderName.ToLower() == MusicCategory.Music.ToString().ToLower() || folderName.ToLower() == MusicCategory.Other.ToString().ToLower())
                            {
                                fInfo.DicCategoryState[folderName] = (PlaylistState)dicPlaylist[folderName];
                                LogHelper.Log("MusicManage InitFolderInfo------ dicPlayList[folderName]:" + folderName);
                                continue;
                            }
                        }

                        if (dicPlaylist[folderName] == (PlaylistState)Enum.Parse(typeof(PlaylistState), PlaylistState.notChange.ToString()) ||
                            dicPlaylist[folderName] == (PlaylistState)Enum.Parse(typeof(PlaylistState), PlaylistState.Add.ToString()))
                        {
                            if (MonitorState._Music == (MonitorState._Music & MonitorState.Dependent_Music))
                            {
                                if (File.Exists(fInfo.MusicFolder + Path.DirectorySeparatorChar + folderName + Mp3FileHelper.CATEGORY_SUFFIX))
                                {
                                    fInfo.DicCategoryState[folderName] = (PlaylistState)dicPlaylist[folderName];
                                    LogHelper.Log("MusicManage InitFolderInfo------ MonitorState._Music == (MonitorState._Music & MonitorState.Dependent_Music):  ---" + folderName);
                                    continue;
                                }
                            }
                            else if (MonitorState._Music == (MonitorState._Music & MonitorState.Dependent_Other) &&
                                     folderName.ToLower().CompareTo(MusicCategory.Music.ToString().ToLower()) != 0)
                            {
                                fInfo.DicCategoryState[folderName] = (PlaylistState)dicPlaylist[folderName];
                                LogHelper.Log("MusicManage InitFolderInfo------ p.Value == Enum.Parse(typeof(PlaylistState), PlaylistState.notChange.ToString())  PlaylistState.notChange:  ---" + folderName);
                            }
                            else if (folderName.CompareTo(MusicCategory.Music.ToString().ToLower()) != 0)
                            {
                                //music category always add
                                fInfo.DicCategoryState[folderName] = (PlaylistState)dicPlaylist[folderName];
                                LogHelper.Log("MusicManage InitFolderInfo------ else PlaylistState:  ---" + folderName);
                            }
                        }
                        else
                        {
                            fInfo.DicCategoryState[folderName] = (PlaylistState)dicPlaylist[folderName];
                            LogHelper.Log("MusicManage InitFolderInfo------ dicPlaylist[folderName]:  ---" + folderName);
                        }
                    }
                    else
                    {
                        fInfo.DicCategoryState[folderName] = PlaylistState.notChange;
                        LogHelper.Log("MusicManage InitFolderInfo------ PlaysetState.notChange:  ---" + folderName);
                    }
                }
            }

            // remove all the category if the folder is not exist
            if (System.IO.Directory.Exists(fInfo.MusicFolder) == false)
            {
                // Only names in listPlaylistName are marked; keys copied from the dictionary in
                // the first branch keep their states.
                foreach (string f in fInfo.listPlaylistName)
                {
                    fInfo.DicCategoryState[f] = PlaylistState.Delete;
                }
            }

            LogHelper.Log("MusicMange InitFolderInfo resule   fInfo path------" + fInfo.MusicFolder);

            var enumerator = fInfo.DicCategoryState.GetEnumerator();
            while (enumerator.MoveNext())
            {
                var item = enumerator.Current;
                LogHelper.Log("MusicMange InitFolderInfo resule------  " + item.Key + item.Value);
            }

            LogHelper.Log("=== End MusicMange InitFolderInfo =====");
        }

        public static FolderInfo CreateOtherFolderInfo(string folder)
        {
            //Like Create Music
            LogHelper.Log("MusicMange CreateOtherFolderInfo MonitorState.Dependent_Other");
            // The Other playlist state is set before InitFolderInfo runs, and the folder is
            // scanned last with ScanMp3Folder.
            FolderInfo FolderInfo = new FolderInfo();
            FolderInfo.MusicFolder = folder;
            SetMusicSearchPlaylistState(FolderInfo, MusicCategory.Other.ToString());

            FolderInfo.FolderType = FolderType.MusicFolderType;

            MusicManage.InitFolderInfo(FolderInfo, null);

            // must be download music
            LogHelper.Log("MusicMange CreateOtherFolderInfo Scanmp3Folder");
            FolderInfo.ScanMp3Folder();
            return FolderInfo;
        }
    }

    /// <summary>
    /// Sorting a list of these orders by PlayDate, earliest first; CompareTo dereferences p, so it
    /// must not be null.
    /// </summary>
    public class PlayNote : IComparable<PlayNote>
    {
        public string DNA;
        public string Artist;
        public string Title;
        public string Album;
        public string Genre;
        public double Duration;
        public double PlayDuration;
        public int Favorite;
        public int AutoPlay;
        public int Upload;
        public DateTime PlayDate;

        public int CompareTo(PlayNote p)
        {
            return DateTime.Compare(PlayDate, p.PlayDate);
        }
    }
}
