/*
 * Keeps a single shared queue of media jobs and works through it on timers. CreateMp4 and
 * CreateM4r add tasks to the convert list, and Start marks a task Waiting. Every two seconds the
 * convert timer takes the first Waiting task, writes its output through Bass or FFmpeg, and then
 * drops it from the list. When a command ends, FFmpeg_CommandEnd raises ConvertEnd and moves one
 * queued pending task into the convert list. A second timer reads waveform peaks for Waiting tasks
 * in the wave list, while CreateWaves does the same work directly for a single file.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using Microsoft.VisualBasic;
namespace quameVik.CoreFoundation
{
	public class MediaMaster
	{
		/// <summary>
		/// Backing delegates for the three public events; convertEndHandler is raised from
		/// FFmpeg_CommandEnd.
		/// </summary>
		private EventHandler<ConvertProgressArgs> convertProgressHandler;
		private EventHandler<ConvertProgressArgs> convertBeginHandler;
		private EventHandler<ConvertProgressArgs> convertEndHandler;
		/// <summary>
		/// CreateM4r compares this against 3 to decide whether a ringtone may wait in pendingTasks;
		/// with the default of 2, every ringtone goes straight into convertTasks.
		/// </summary>
		private int maxConvertCount;
		/// <summary>
		/// Tasks the convert timer scans in list order, taking the first one whose State is
		/// Waiting.
		/// </summary>
		private List<MediaTask> convertTasks;
		private List<MediaTask> waveTasks;
		private System.Timers.Timer convertTimer;
		private System.Timers.Timer waveTimer;
		/// <summary>
		/// Ringtones held back by CreateM4r; FFmpeg_CommandEnd moves one of them into convertTasks
		/// each time a command ends with a file path.
		/// </summary>
		private Queue<MediaTask> pendingTasks;
		/// <summary>
		/// CreateM4r, Start, Stop and Delete take this lock for convertTasks, and Delete takes
		/// waveLock for waveTasks.
		/// </summary>
		private object convertLock;
		private object waveLock;
		private static object instanceLock = new object();
		private static MediaMaster instance = null;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static MediaMaster Instance()
		{
			// The first check skips the lock once the instance exists, and the second, taken
			// inside the lock, keeps two threads that both saw null from building two instances.
			bool flag = MediaMaster.instance == null;
			if (flag)
			{
				object obj = MediaMaster.instanceLock;
				lock (obj)
				{
					bool flag3 = MediaMaster.instance == null;
					if (flag3)
					{
						MediaMaster.instance = new MediaMaster();
					}
				}
			}
			return MediaMaster.instance;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static VideoInfo CreateCover(string strInputPath, string strOutputImagePath)
		{
			return null;
		}

		public event EventHandler<ConvertProgressArgs> ConvertProgress
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			add
			{
				this.convertProgressHandler += value;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			remove
			{
				this.convertProgressHandler -= value;
			}
		}

		public event EventHandler<ConvertProgressArgs> ConvertBegin
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			add
			{
				this.convertBeginHandler += value;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			remove
			{
				this.convertBeginHandler -= value;
			}
		}

		public event EventHandler<ConvertProgressArgs> ConvertEnd
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			add
			{
				this.convertEndHandler += value;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			remove
			{
				this.convertEndHandler -= value;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public MediaMaster()
		{
			this.maxConvertCount = 2;
			this.convertTasks = new List<MediaTask>();
			this.waveTasks = new List<MediaTask>();
			// Both timers fire every 2000 ms; Start enables them, so ticks begin as soon as the
			// constructor returns.
			this.convertTimer = new System.Timers.Timer(2000.0);
			this.pendingTasks = new Queue<MediaTask>();
			this.convertLock = new object();
			this.waveLock = new object();
			this.convertTimer.Enabled = false;
			this.convertTimer.Elapsed += this.ConvertTimer_Elapsed;
			this.convertTimer.Start();
			this.waveTimer = new System.Timers.Timer(2000.0);
			this.waveTimer.Enabled = false;
			this.waveTimer.Elapsed += this.WaveTimer_Elapsed;
			this.waveTimer.Start();
		}

		public int MaxConvertCount
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.maxConvertCount;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.maxConvertCount = value;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ConvertTimer_Elapsed(object sender, ElapsedEventArgs e)
		{
			// An empty list leaves the timer enabled and does nothing, so the next tick simply
			// checks again.
			bool flag = this.convertTasks.Count > 0;
			if (flag)
			{
				// Switching the timer off while a task is handled stops further ticks from
				// starting while this one is still running.
				this.convertTimer.Enabled = false;
				try
				{
					int num = 0;
					do
					{
						bool flag2 = num >= this.convertTasks.Count;
						if (flag2)
						{
							break;
						}
						MediaTask mediaTask = this.convertTasks[num];
						bool flag3 = mediaTask.State == MediaTaskState.Waiting;
						if (flag3)
						{
							mediaTask.State = MediaTaskState.Converting;
							// The old output file is erased before anything is written, so a file
							// left from an earlier run can't survive a failed conversion.
							Tools.EraseFile(mediaTask.OutputFile);
							// Both sides are upper-cased, so a codec given as "LibMp3Lame" also
							// takes the Bass path.
							bool flag4 = Strings.UCase(mediaTask.CodecName) == Strings.UCase("libmp3lame");
							if (flag4)
							{
								Bass.ExportMp3(mediaTask.InputFile, mediaTask.OutputFile);
								// Bass has written the mp3, so the task ends here as a finished FFmpeg
								// command ends it, without a second conversion of the same output.
								this.FFmpeg_CommandEnd(this, new ConvertProgressArgs(mediaTask.OutputFile, ConvertMediaType.Video));
								this.Delete(mediaTask);
								mediaTask.State = MediaTaskState.Waiting;
								break;
							}
							ArrayList arrayList = new ArrayList();
							// Each argument sits in braces; for a Ringtone task with CodecName
							// "aac" the joined string is "{-}\r\n<input> {-y} {-f mov -acodec
							// pcm_s16le} {-acodec aac}".
							arrayList.Add("{-}\r\n" + mediaTask.InputFile);
							arrayList.Add("{-y}");
							bool flag5 = mediaTask.ConvertMediaType == ConvertMediaType.Ringtone;
							if (flag5)
							{
								arrayList.Add("{-f mov -acodec pcm_s16le}");
							}
							bool flag6 = !string.IsNullOrEmpty(mediaTask.CodecName);
							if (flag6)
							{
								arrayList.Add("{-acodec " + mediaTask.CodecName + "}");
							}
							Tools.LOGInfo("COMMAND ARG:");
							string[] array = (string[])arrayList.ToArray(typeof(string));
							// The log lines show each argument with its braces and double quotes
							// stripped; the string passed to FFmpeg keeps them.
							foreach (string text in array)
							{
								Tools.LOGInfo(text.Replace("{", "").Replace("}", "").Replace("\"", "") + "");
							}
							// Each handler is taken off before it is added, so however many runs there
							// have been, each FFmpeg event reaches this class once.
							FFmpeg.Handle().DataReceived -= this.FFmpeg_DataReceived;
							FFmpeg.Handle().DataReceived += this.FFmpeg_DataReceived;
							FFmpeg.Handle().CommandEvent -= this.FFmpeg_CommandEvent;
							FFmpeg.Handle().CommandEvent += this.FFmpeg_CommandEvent;
							FFmpeg.Handle().CommandEnd -= this.FFmpeg_CommandEnd;
							FFmpeg.Handle().CommandEnd += this.FFmpeg_CommandEnd;
							// The FFmpeg handle is shared, and its Duration is set only when the
							// task carries MediaInfo.
							bool flag7 = mediaTask.MediaInfo != null;
							if (flag7)
							{
								FFmpeg.Handle().Duration = mediaTask.MediaInfo.Duration;
							}
							FFmpeg.Handle().ConvertFile2(string.Join(" ", (string[])arrayList.ToArray(typeof(string))), mediaTask.InputFile);
							// The converted task leaves the list, so the next tick takes the next task
							// instead of converting this one again.
							this.Delete(mediaTask);
							mediaTask.State = MediaTaskState.Waiting;
							// One task a tick: the first Waiting one in the list.
							break;
						}
						num++;
					}
					while (true);
				}
				catch (Exception ex)
				{
					Tools.LOGError(ex.Message + ex.StackTrace);
				}
				// The timer is switched back on after the try block, so it keeps running even when
				// a task threw and the exception was only logged.
				this.convertTimer.Enabled = true;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void WaveTimer_Elapsed(object sender, ElapsedEventArgs e)
		{
			bool flag = this.waveTasks.Count > 0;
			if (flag)
			{
				// Same guard as the convert timer: no overlapping ticks while the wave list is
				// being worked through.
				this.waveTimer.Enabled = false;
				try
				{
					int num = 0;
					do
					{
						bool flag2 = num >= this.waveTasks.Count;
						if (flag2)
						{
							break;
						}
						MediaTask mediaTask = this.waveTasks[num];
						bool flag3 = mediaTask.State == MediaTaskState.Waiting;
						// Unlike the convert timer, this loop doesn't stop after one task; every
						// Waiting task in the list is visited on each tick. Its State isn't
						// changed and it stays in the list, so it stays a candidate on later ticks
						// until Delete removes it.
						if (flag3)
						{
							// A 50 ms pause comes before each Waiting task.
							Thread.Sleep(50);
							// mediaTask is declared inside the loop, so each delegate handed to
							// Tools.Invoke captures its own task.
							Tools.Invoke(new Action(delegate ()
							{
								Stream stream = WaveRender.Instance().Open(mediaTask.InputFile);
								bool flag4 = stream != null;
								if (flag4)
								{
									// MediaInfo comes from the renderer's Info after Open, and the
									// waveform is stored only when Open returned a stream.
									mediaTask.MediaInfo = WaveRender.Instance().Info;
									bool flag5 = stream != null;
									if (flag5)
									{
										// The timer asks for 200 peaks, where CreateWaves asks for
										// 1024.
										WaveformData waveformData = WaveRender.Instance().Peaks(200, stream);
										mediaTask.Waveform = waveformData.HiAveragePeaks;
										stream.Close();
									}
								}
							}));
						}
						num++;
					}
					while (true);
				}
				catch (Exception ex)
				{
					Tools.LOGError(ex.Message + ex.StackTrace);
				}
				this.waveTimer.Enabled = true;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void FFmpeg_DataReceived(object sender, ConvertProgressArgs e)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void FFmpeg_CommandEvent(object sender, ConvertProgressArgs e)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void FFmpeg_CommandEnd(object sender, ConvertProgressArgs e)
		{
			// Events without a file path are ignored: no ConvertEnd is raised and no pending task
			// is released.
			bool flag = string.IsNullOrEmpty(e.FilePath);
			if (!flag)
			{
				bool flag2 = this.convertEndHandler != null;
				if (flag2)
				{
					// Subscribers always get a new object marked Video with ProgressValue 100,
					// whatever the media type of the finished task.
					ConvertProgressArgs convertProgressArgs = new ConvertProgressArgs(e.FilePath, ConvertMediaType.Video);
					convertProgressArgs.ProgressValue = 100;
					this.convertEndHandler(this, convertProgressArgs);
				}
				// At most one pending task moves per finished command, so a queue of three needs
				// three ends before it is empty.
				bool flag3 = this.pendingTasks.Count > 0;
				if (flag3)
				{
					MediaTask item = this.pendingTasks.Dequeue();
					this.convertTasks.Add(item);
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public MediaTask CreateMp4(string strFilePath, string UDID)
		{
			MediaTask mediaTask = new MediaTask();
			mediaTask.InputFile = strFilePath;
			// For "C:\in\song.wav" the output is the M4r directory plus "\song.mp4", and Name is
			// "song".
			mediaTask.OutputFile = this.GetMp4OutputPath(Path.GetFileNameWithoutExtension(strFilePath));
			mediaTask.Udid = UDID;
			mediaTask.Name = Path.GetFileNameWithoutExtension(strFilePath);
			mediaTask.ConvertMediaType = ConvertMediaType.Video;
			this.convertTasks.Add(mediaTask);
			return mediaTask;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string GetMp4OutputPath(string fileName)
		{
			return Tools.M4rDirectory() + "\\" + fileName + ".mp4";
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public MediaTask CreateM4r(string strFilePath, bool blnStartImmediately, string UDID)
		{
			bool flag = this.convertTasks == null;
			if (flag)
			{
				this.convertTasks = new List<MediaTask>();
			}
			MediaTask item = null;
			object obj = this.convertLock;
			lock (obj)
			{
				// After this loop, item is the last task in list order whose State is Converting,
				// or null if none is.
				int num = this.convertTasks.Count - 1;
				for (int i = 0; i <= num; i++)
				{
					bool flag3 = i < 0 || i >= this.convertTasks.Count;
					if (flag3)
					{
						break;
					}
					MediaTask mediaTask = this.convertTasks[i];
					bool flag4 = mediaTask.State == MediaTaskState.Converting;
					if (flag4)
					{
						item = mediaTask;
					}
				}
				MediaTask mediaTask2 = new MediaTask();
				mediaTask2.InputFile = strFilePath;
				mediaTask2.Udid = UDID;
				// Only the extension changes, so the ringtone lands beside its input:
				// "C:\in\song.mp3" becomes "C:\in\song.m4r".
				mediaTask2.OutputFile = Path.ChangeExtension(strFilePath, ".m4r");
				mediaTask2.ConvertMediaType = ConvertMediaType.Ringtone;
				// A task is queued only if all three hold: MaxConvertCount is at least 3, the
				// caller asked to start immediately, and some task is Converting. Otherwise it
				// joins convertTasks straight away.
				bool flag5 = this.MaxConvertCount >= 3 && blnStartImmediately;
				if (flag5)
				{
					bool flag6 = item != null && item.State == MediaTaskState.Converting;
					if (flag6)
					{
						this.pendingTasks.Enqueue(mediaTask2);
					}
					else
					{
						this.convertTasks.Add(mediaTask2);
					}
				}
				else
				{
					this.convertTasks.Add(mediaTask2);
				}
				return mediaTask2;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Start(MediaTask item)
		{
			object obj = this.convertLock;
			lock (obj)
			{
				// A task that is Converting keeps that state; any other state becomes Waiting, so
				// the convert timer can pick the task up on a later tick.
				MediaTaskState state = item.State;
				if (state != MediaTaskState.Converting)
				{
					item.State = MediaTaskState.Waiting;
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Stop(MediaTask item)
		{
			object obj = this.convertLock;
			lock (obj)
			{
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Delete(MediaTask item)
		{
			// The convert list is checked first, so a task held in both lists is removed only from
			// convertTasks; a task in neither list is ignored.
			bool flag = this.convertTasks.Contains(item);
			if (flag)
			{
				object obj = this.convertLock;
				lock (obj)
				{
					this.convertTasks.Remove(item);
				}
			}
			else
			{
				bool flag2 = this.waveTasks.Contains(item);
				if (flag2)
				{
					object obj2 = this.waveLock;
					lock (obj2)
					{
						this.waveTasks.Remove(item);
					}
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public PointF[] CreateWaves(string strFilePath, string UDID)
		{
			Tools.LOGInfo("CreateWaves:" + strFilePath);
			PointF[] result;
			try
			{
				Stream stream = WaveRender.Instance().Open(strFilePath);
				// Runs synchronously on the caller's thread with 1024 peaks; the stream is closed
				// only after Peaks returns.
				WaveformData waveformData = WaveRender.Instance().Peaks(1024, stream);
				PointF[] waveform = waveformData.HiAveragePeaks;
				stream.Close();
				// Processes pending window messages before returning.
				Application.DoEvents();
				result = waveform;
				return result;
			}
			catch (Exception ex)
			{
				Tools.LOGError(ex.Message + "\r\n" + ex.StackTrace);
			}
			// Any exception while opening or reading is logged, and the caller then gets null
			// instead of the point array.
			result = null;
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Dispose()
		{
			bool flag = this.waveTasks != null;
			if (flag)
			{
				// KillConverter is called once for each Converting task found in either list, and
				// both lists are cleared afterwards. Nothing here touches pendingTasks or the
				// timers.
				int num = this.waveTasks.Count - 1;
				for (int i = 0; i <= num; i++)
				{
					MediaTask mediaTask = this.waveTasks[i];
					bool flag2 = mediaTask.State == MediaTaskState.Converting;
					if (flag2)
					{
						FFmpeg.Handle().KillConverter();
					}
				}
				this.waveTasks.Clear();
			}
			bool flag3 = this.convertTasks != null;
			if (flag3)
			{
				int num2 = this.convertTasks.Count - 1;
				for (int j = 0; j <= num2; j++)
				{
					MediaTask mediaTask2 = this.convertTasks[j];
					bool flag4 = mediaTask2.State == MediaTaskState.Converting;
					if (flag4)
					{
						FFmpeg.Handle().KillConverter();
					}
				}
				this.convertTasks.Clear();
			}
		}
	}
}
