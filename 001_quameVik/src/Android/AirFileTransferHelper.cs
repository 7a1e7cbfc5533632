/*
 * Keeps one transfer helper per device ID, created or refreshed through Instances, and queues
 * outgoing files as AirFileArgs in m_SendQueue under a batch ID from GetBatchID. Text and tip
 * payloads use a two-channel exchange: a control message on an AirFileMessageSocket announces the
 * type and length, then the content goes over a separate AirSocket and the finish response is read
 * back. Cancellation works on the m_Files map and the send queue. Stop tears down the socket,
 * unregisters the device and clears m_Device. Verify results arrive by header file name, are
 * matched in mFilesWaitingVerify, and either record the checksum on the device or raise an error.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Threading;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
	/// <summary>
	///   自定义传输帮助类
	/// </summary>
	public partial class AirFileTransferHelper
	{
		/// <summary>
		/// Shared by every device and keyed by DeviceID; both Instances overloads read or add
		/// entries only under a lock on this dictionary.
		/// </summary>
		private static Dictionary<string, AirFileTransferHelper> m_Instances;
		/// <summary>
		/// Searched by GetTaskDevice using the part of a task ID before the first '_' character.
		/// </summary>
		private static Dictionary<string, AirDevice> m_Devices;
		private AirDevice m_Device;
		private AirSocket m_Socket;
		private Thread m_SendThread;
		private Thread m_TransferThread;
		private Thread m_TextThread;
		private Thread m_TipThread;
		private Thread m_WorkerThread;
		/// <summary>
		/// Outgoing files in order; each queuing SendFiles overload enqueues here, and the cancel
		/// methods dequeue from it or clear it.
		/// </summary>
		private Queue<AirFileArgs> m_SendQueue;
		private Queue<AirFileArgs> m_ReceiveQueue;
		private Queue<AirFileArgs> m_RecvProcessQueue;
		private Queue<AirFileTransferStartForm> m_StartFormQueue;
		private Queue<int> m_FeedbackIDQueue;
		private Queue<int> m_DurationQueue;
		private Queue<AirFileArgs> m_CancelQueue;
		private List<string> mRemovedFiles;
		private List<string> m_RemovedFiles;
		private List<string> m_RemovedTaskIDs;
		private string m_TaskID;
		/// <summary>
		/// Returned by GetTaskDevice when neither a helper's batch list nor m_Devices matches the
		/// task ID.
		/// </summary>
		public static readonly AirDevice DummyDevice;
		public static readonly AirDevice EmailDevice;
		public static readonly AirDevice FeedbackDevice;
		public static readonly AirDevice LogDevice;
		private Queue<AirFileBatch> m_BatchQueue;
		private Dictionary<long, AirFileBatch> m_Batches;
		/// <summary>
		/// Keyed by TaskSocketHeader.FileName; SetVerifyResult handles an entry once and then
		/// removes it.
		/// </summary>
		public Dictionary<string, AirFileArgs> mFilesWaitingVerify;
		/// <summary>
		/// Filled by SendFiles(AirFileBatch) under each TaskID; the cancel, remove and status
		/// methods search it, several of them under a lock on this dictionary.
		/// </summary>
		private Dictionary<string, AirFileArgs> m_Files;
		/// <summary>
		/// Keyed by DestinationFile, so a second file with the same destination replaces the first.
		/// </summary>
		private Dictionary<string, AirFileArgs> m_WaitingRecvFiles;
		/// <summary>
		/// Set by CancelAllUpload and Stop to hide CurrentSendingArgs; cleared again by Instances
		/// on reconnect or 10 seconds after CancelAllUpload.
		/// </summary>
		public bool IsCancellAll;
		public bool mHasFailed;
		public bool mHasEnd;
		public bool HasFileTransfering;
		public AirFileArgs CurrentRecvArgs;
		private AirFileArgs CurrentTransferTask;
		private AirFileArgs m_LastTransferTask;
		/// <summary>
		/// IDs of files queued by SendFiles(string[]); GetTaskDevice searches these lists to map a
		/// file ID back to its device.
		/// </summary>
		private List<string> m_batch_files;
		/// <summary>
		/// Reported by TotalTaskCount and reset to 0 by CancelAllWaitingTasks.
		/// </summary>
		private int FileBatchCounter;
		private int m_CurrentTaskIndex;
		private Queue<SendFileInfo> m_SendFileInfoQueue;

		public static event EventHandler<AirFileArgs> OnFileTransfering;
		public static event EventHandler<AirFileArgs> OnCancelTransfering;

		#region  静态成员
		/// <summary>
		///   静态成员
		/// </summary>
		static AirFileTransferHelper()
		{
			// Runs once before first use, so the shared dictionaries and virtual devices exist
			// before any instance is created.
			m_Instances = new Dictionary<string, AirFileTransferHelper>();

			//邮件虚拟设备
			EmailDevice = new AirDevice(AirLanguageTranslator.Email);
			// Only the email device gets cloud-transfer settings; its cloud type copies the
			// DeviceID that its constructor assigned.
			EmailDevice.deviceFrom = AirTransferFrom.Email;
			EmailDevice.DeviceIDForCloudTransfer = AirLanguageTranslator.Email;
			EmailDevice.DeviceTypeForCloudTransfer = EmailDevice.DeviceID;
			EmailDevice.CloudTranferSetting = AirCloudTranferSetting.Allow;

			// The feedback and log devices differ from the email device only in deviceFrom and get
			// no cloud settings.
			FeedbackDevice = new AirDevice(AirLanguageTranslator.Feedback);
			FeedbackDevice.deviceFrom = AirTransferFrom.Feedback;

			LogDevice = new AirDevice(AirLanguageTranslator.LogFile);
			LogDevice.deviceFrom = AirTransferFrom.LogFile;

			m_Devices = new Dictionary<string, AirDevice>();
			DummyDevice = new AirDevice();
		}

		/// <summary>
		///   根据设备实例化文件传输对象,参数dev为当前设备的类对象
		/// </summary>
		/// <param name="dev"></param>
		/// <param name="socket"></param>
		/// <returns></returns>
		public static AirFileTransferHelper Instances(AirDevice dev, AirSocket socket)
		{
			// Locking here keeps two connections for the same device from both adding an entry,
			// which would make Add throw.
			lock (m_Instances)
			{
				// One helper lives per DeviceID for the whole process. A reconnect reuses the
				// existing helper and its queues; the socket and device are replaced and the stop
				// flags cleared, so pending work survives the new connection.
				if (m_Instances.ContainsKey(dev.DeviceID))
				{
					// get current socket.
					// maybe has some old values. should update with the new one.
					var currentDeviceTransferHelper = m_Instances[dev.DeviceID];
					// The socket is swapped only when the caller passes a different reference.
					if (currentDeviceTransferHelper != null && currentDeviceTransferHelper.m_Socket != socket)
					{
						currentDeviceTransferHelper.m_Socket = socket;
					}
					if (currentDeviceTransferHelper != null)
					{
						currentDeviceTransferHelper.m_Device = dev;
						currentDeviceTransferHelper.mHasEnd = false;
						currentDeviceTransferHelper.mHasFailed = false;
						currentDeviceTransferHelper.IsCancellAll = false;
					}
				}
				else
				{
					// The constructor is private, so this branch is the only place a helper is
					// created.
					m_Instances.Add(dev.DeviceID, new AirFileTransferHelper(dev, socket));
				}

				// Repeated calls with the same DeviceID return the same object.
				return m_Instances[dev.DeviceID]; // m_Instances
			}
		}

		/// <summary>
		///   清理实例对象
		/// </summary>
		public static void Clear()
		{
		}

		/// <summary>
		/// Lookup-only overload: returns null for an unknown device instead of creating a helper.
		/// </summary>
		public static AirFileTransferHelper Instances(string strDeviceID)
		{
			lock (m_Instances)
			{
				if (m_Instances.ContainsKey(strDeviceID))
				{
					return m_Instances[strDeviceID];
				}
				else
				{
					return null;
				}
			}
		}
		#endregion

		#region 传输文件-公共方法
		/// <summary>
		///   发送一组文件
		/// </summary>
		/// <param name="arrPath"></param>
		public void SendFiles(string[] arrPath)
		{
			SendFiles(arrPath, AirFileTransferStartForm.Picker);
		}

		public void SendFiles(SendFileInfo[] arrPath)
		{
			SendFiles(arrPath, AirFileTransferStartForm.Picker);
		}

		public void SendVoice(SendFileInfo[] arrPath, int intDuration)
		{
			SendFiles(arrPath, AirFileTransferStartForm.Voice, -1, intDuration);
		}

		/// <summary>
		///   发送反馈的日志文件
		/// </summary>
		/// <param name="arrPath"></param>
		/// <param name="intFeedbackID"></param>
		public void SendLogs(SendFileInfo[] arrPath, int intFeedbackID)
		{
			SendFiles(arrPath, AirFileTransferStartForm.LogFile, intFeedbackID, 0);
		}

		/// <summary>
		///   发送反馈的日志文件
		/// </summary>
		/// <param name="arrPath"></param>
		/// <param name="intFeedbackID"></param>
		public void SendLogs(string[] arrPath, int intFeedbackID)
		{
			SendLogs(arrPath.Select(p => new SendFileInfo { SourcePath = p }).ToArray(), intFeedbackID);
		}

		/// <summary>
		///   描 述:发送文件
		/// </summary>
		/// <param name="arrPath"></param>
		/// <param name="startForm"></param>
		public void SendFiles(string[] arrPath, AirFileTransferStartForm startForm)
		{
			// All files in this call share one batch ID, and their IDs are appended to the
			// helper-wide m_batch_files so GetTaskDevice can find them.
			var tid = this.GetBatchID("", ref m_batch_files);
			for (var i = 0; i < arrPath.Length; i++)
			{
				var fileFrom = arrPath[i];
				// The share path is fetched from the device API for each file, so it reflects the
				// current DeviceID.
				SystemDeviceAPI deviceInfo = SystemDeviceAPI.Instance(m_Device.DeviceID);
				var obj = new AirFileArgs(fileFrom, deviceInfo.FileManager.GetShareFilePath(), startForm);
				obj.BatchID = tid;
				m_batch_files.Add(obj.ID);
				obj.IsSending = true;
				m_SendQueue.Enqueue(obj);
			}
		}

		/// <summary>
		///   发送任务
		/// </summary>
		/// <param name="startForm"></param>
		/// <param name="intFeedbackID"></param>
		public void SendFiles(SendFileInfo[] arrPath, AirFileTransferStartForm startForm, int intFeedbackID, int intDuration)
		{
			// Unlike the string[] overload, file IDs go into this local batch list rather than
			// m_batch_files, so GetTaskDevice resolves these IDs by their prefix only.
			SendFileBatchInfo batchInfo = new SendFileBatchInfo(new List<string>(), startForm, false);
			long key = GetBatchID("", ref batchInfo.FileIDList);
			for (int i = 0; i < arrPath.Length; i++)
			{
				var fileFrom = arrPath[i];
				SystemDeviceAPI deviceInfo = SystemDeviceAPI.Instance(m_Device.DeviceID);
				AirFileArgs airFileArgs = new AirFileArgs(fileFrom.SourcePath, deviceInfo.FileManager.GetShareFilePath(), startForm);
				// A nonzero flag sends the file without its source and records the source path as
				// DestinationBaseFile.
				if (fileFrom.flag != 0)
				{
					airFileArgs.IsSendSource = false;
					airFileArgs.DestinationBaseFile = fileFrom.SourcePath;
				}

				// AlbumID carries the feedback ID: SendLogs(arr, 12) queues files with AlbumID 12
				// and Duration 0, while SendVoice(arr, 5) gives AlbumID -1 and Duration 5.
				airFileArgs.AlbumID = intFeedbackID;
				airFileArgs.BatchID = key;
				airFileArgs.Duration = intDuration;
				batchInfo.FileIDList.Add(airFileArgs.ID);
				airFileArgs.IsSending = true;
				m_SendQueue.Enqueue(airFileArgs);
			}
		}

		public void SendFiles(SendFileInfo[] arrPath, AirFileTransferStartForm startForm)
		{
			SendFiles(arrPath, startForm, -1, 0);
		}

		public void SendFiles(AirFileBatch batch)
		{
			foreach (AirFileArgs airFileArgs in batch.Batchs)
			{
				// Dictionary.Add throws on a TaskID already present, so resending a batch whose
				// tasks are still tracked fails at the first duplicate.
				m_Files.Add(airFileArgs.TaskID, airFileArgs);
				airFileArgs.IsSending = true;
				// After the loop this holds the TaskID of the batch's last file.
				m_TaskID = airFileArgs.TaskID;
				m_SendQueue.Enqueue(airFileArgs);
			}
		}

		public void SendFiles(AirFileArgs[] arrFileArgs)
		{
		}

		/// <summary>
		///   发送文件
		/// </summary>
		/// <param name="strTaskID"></param>
		public void SendFiles(string strTaskID)
		{
		}
		#endregion

		#region 传输文件-排队模式-传送开始时
		/// <summary>
		///   获取传输任务
		/// </summary>
		public AirFileArgs CurrentSendingArgs
		{
			get
			{
				// Returns null while no task is set and while a cancel-all is in effect, including
				// the 10-second window after CancelAllUpload.
				if (CurrentTransferTask == null)
				{
					return null;
				}

				if (IsCancellAll)
				{
					return null;
				}

				return CurrentTransferTask;
			}
		}

		public List<string> SendingTask
		{
			get
			{
				return m_batch_files;
			}
		}

		public int SendingFileCount
		{
			get
			{
				if (m_SendQueue == null || m_SendQueue.Count == 0)
				{
					return 0;
				}
				else
				{
					return m_SendQueue.Count;
				}
			}
		}

		public AirNetOption NetOption
		{
			set
			{
				var deviceInfo = SystemDeviceAPI.Instance(m_Device.DeviceID);
				// Each client setting becomes 1 when its flag bit is set in value and 0 otherwise,
				// so assigning replaces all five settings at once.
				deviceInfo.FileTransferClient.Transfer_is_allow_ipv4 = (value & AirNetOption.AllowIPV4) > AirNetOption.None ? 1 : 0;
				deviceInfo.FileTransferClient.Transfer_is_allow_ipv6 = (value & AirNetOption.AllowIPV6) > AirNetOption.None ? 1 : 0;
				deviceInfo.FileTransferClient.Is_Transfer_over_lan = (value & AirNetOption.LimitTransferInLAN) > AirNetOption.None ? 1 : 0;
				deviceInfo.FileTransferClient.Is_Transfer_over_wan = (value & AirNetOption.LimitTransferInWAN) > AirNetOption.None ? 1 : 0;
				deviceInfo.FileTransferClient.IsAllowTypeAPI = (value & AirNetOption.LimitTransferByTypeAPI) > AirNetOption.None ? 1 : 0;
			}
		}

		public int TotalTaskCount
		{
			get
			{
				return FileBatchCounter;
			}
		}

		public int CurrentTaskIndex
		{
			get
			{
				return m_CurrentTaskIndex;
			}
		}

		/// <summary>
		/// 获取已移除的文件路径集合
		/// </summary>
		public List<string> RemovedFiles
		{
			get
			{
				return mRemovedFiles;
			}
		}
		#endregion

		#region 传输文件-手机端断开连接后重新连接
		/// <summary>
		///   文件传输对象构析函数
		/// </summary>
		/// <param name="dev"></param>
		/// <param name="socket"></param>
		private AirFileTransferHelper(AirDevice dev, AirSocket socket)
		{
			// Every queue and lookup used by the public methods is created here, so those methods
			// never meet a null collection on a new helper.
			m_Files = new Dictionary<string, AirFileArgs>();
			m_SendQueue = new Queue<AirFileArgs>();
			m_ReceiveQueue = new Queue<AirFileArgs>();
			m_RecvProcessQueue = new Queue<AirFileArgs>();
			m_StartFormQueue = new Queue<AirFileTransferStartForm>();
			m_FeedbackIDQueue = new Queue<int>();
			m_DurationQueue = new Queue<int>();
			m_CancelQueue = new Queue<AirFileArgs>();
			mRemovedFiles = new List<string>();
			m_RemovedFiles = new List<string>();
			m_RemovedTaskIDs = new List<string>();
			m_TaskID = string.Empty;
			m_batch_files = new List<string>();
			m_WaitingRecvFiles = new Dictionary<string, AirFileArgs>();
			mFilesWaitingVerify = new Dictionary<string, AirFileArgs>();

			m_Device = dev;
			m_Socket = socket;
		}
		#endregion

		#region 传输文件-发送文本或提示
		/// <summary>
		///   发送文本
		/// </summary>
		/// <param name="args"></param>
		public void SendText(AirFileArgs args)
		{
			// Text without a Source is ignored and sends nothing.
			if (args.Source == null)
			{
				return;
			}

			// Type 0 sends Content; a nonempty SourceRow switches to type 1, and SourceRow is
			// written instead.
			var type = 0;
			if (!string.IsNullOrEmpty(args.SourceRow))
			{
				type = 1;
			}

			// Setting the current task before sending lets IsBusy and CurrentSendingArgs report it
			// while the exchange runs.
			CurrentTransferTask = args;
			TextData textData = (TextData)args.Source;
			AirFileMessageSocket airFileMessageSocket = new AirFileMessageSocket(m_Device.DeviceID);
			airFileMessageSocket.Start();
			// The control message announces the payload type, the write operation, the length and
			// the priority as a byte, so the peer can prepare before data arrives.
			AirSocketMessage airMessage = new AirSocketMessage
			{
				Type = type,
				Operate = "write",
				Value = textData.Content.Length,
				ErrorInfo = "",
				ExtraInfo = (byte)args.Priority
			};
			airMessage.ExtraValue = textData.Duration;
			airFileMessageSocket.SendMessage(airMessage);
			if (textData.IsNewText)
			{
				// New text gives the task 3000 ms of extra waiting time on top of what it already
				// had.
				CurrentTransferTask.ExtraWaitingMiliSeconds += 3000;
			}

			AirSocket airSocket = null;
			try
			{
				// Blocks until the peer answers ready; the peer's reply message is then reused for
				// the finish response.
				airFileMessageSocket.WaitForReady();
				airMessage = airFileMessageSocket.CurrentAirSocketMessage;
				airSocket = new AirSocket(m_Device.DeviceID, 0);
				airSocket.Connect();
				airSocket.WriteText(type == 0 ? textData.Content : textData.SourceRow);
				airFileMessageSocket.RecvFinishResponse(airMessage);
			}
			finally
			{
				// The finally block closes the data socket and stops the message socket even when
				// connecting or writing throws.
				if (airSocket != null)
				{
					airSocket.Close();
				}
				airFileMessageSocket.Stop();
			}
		}

		/// <summary>
		///   发送友盟信息
		/// </summary>
		/// <param name="args"></param>
		public void SendTip(AirFileArgs args)
		{
			if (args.Source == null)
			{
				return;
			}
			// Uses the same exchange as SendText with fixed type 2, ExtraInfo 0 and ExtraValue -1,
			// writing the tip content as text.
			CurrentTransferTask = args;
			Tip tip = (Tip)args.Source;
			AirFileMessageSocket airFileMessageSocket = new AirFileMessageSocket(m_Device.DeviceID);
			airFileMessageSocket.Start();
			AirSocketMessage airMessage = new AirSocketMessage
			{
				Type = 2,
				Operate = "write",
				Value = tip.Content.Length,
				ErrorInfo = "",
				ExtraInfo = 0,
				ExtraValue = -1
			};
			airFileMessageSocket.SendMessage(airMessage);
			airFileMessageSocket.WaitForReady();
			airMessage = airFileMessageSocket.CurrentAirSocketMessage;
			AirSocket airSocket = new AirSocket(m_Device.DeviceID, 0);
			airSocket.Connect();
			airSocket.WriteText(tip.Content);
			airFileMessageSocket.RecvFinishResponse(airMessage);
			airSocket.Close();
			airFileMessageSocket.Stop();
		}
		#endregion
		
		#region 传输文件-取消传输
		//每一个文件传输对象通过此方法来取消当前文件传输
		/// <summary>
		///   取消当前传输
		/// </summary>
		public void CancelCurrentUploading()
		{
			// Acts only when a current transfer exists and is not yet cancelled; a second call on
			// a cancelled task changes nothing.
			if (this.GetTransferArgs(null) != null && !this.GetTransferArgs(null).HasCancel)
			{
				this.GetTransferArgs(null).Cancel();
				if (this.m_SendQueue.Count > 0)
				{
					// Also drops the head of the send queue, whichever file that is.
					this.m_SendQueue.Dequeue();
				}
			}
		}

		/// <summary>
		///   根据传入的文件名 strFileName,取消当前文件传输
		/// </summary>
		/// <param name="strFileName"></param>
		/// <param name="strID"></param>
		public void CancelUpload(string strFileName, string strID)
		{
			AirFileArgs task;
			// Only strID is used for the lookup; an unknown ID does nothing, and a known one is
			// added to m_RemovedFiles each time it is cancelled.
			m_Files.TryGetValue(strID, out task);
			if (task != null)
			{
				task.Cancel();
				m_RemovedFiles.Add(strID);
			}
		}

		/// <summary>
		///   取消全部文件传输
		/// </summary>
		public void CancelAllUpload()
		{
			// Resets the server socket before touching any task state.
			SystemDeviceAPI deviceInfo = SystemDeviceAPI.Instance(m_Device.DeviceID);
			deviceInfo.FileTransferServer.ResetSocket();
			CurrentTransferTask = null;
			IsCancellAll = true;
			lock (m_Files)
			{
				foreach (var airFileArgs in m_Files.Values)
				{
					// Every tracked task is marked cancelled before the map is cleared below, so
					// code still holding these args sees HasCancel.
					airFileArgs.Cancel();
				}
			}
			m_SendQueue.Clear();
			CurrentTransferTask = null;
			// The work bench is cleaned only when the device reports no file sharing.
			if (deviceInfo.ITunesAsisstant.IsFileSharingNull())
			{
				deviceInfo.FileManager.CleanWorkBench();
			}

			lock (m_Files)
			{
				m_Files.Clear();
			}

			// Releases the tunnel and role locks that the transfer client may hold during a
			// transfer.
			deviceInfo.FileTransferClient.ForbidTunnChange = false;
			deviceInfo.FileTransferClient.ForbidRoleChange = false;
			// Resets IsCancellAll after 10000 ms on a pool thread; files queued in that window are
			// not reported by CurrentSendingArgs.
			ThreadPool.QueueUserWorkItem(_ =>
			{
				Thread.Sleep(10000);
				IsCancellAll = false;
			});
		}

		public void CancelAllWaitingTasks()
		{
			// Clears the queue and resets the counters together, so TotalTaskCount reads 0 and
			// CurrentTaskIndex reads -1 afterwards.
			lock (m_SendQueue)
			{
				this.m_SendQueue.Clear();
				FileBatchCounter = 0;
				m_CurrentTaskIndex = -1;
			}
		}

		public bool HasCancel(string strID)
		{
			AirFileArgs eventArgs;
			m_Files.TryGetValue(strID, out eventArgs);
			// An unknown ID counts as not cancelled.
			return eventArgs != null && eventArgs.HasCancel;
		}
		#endregion

		#region 传输文件-移除传输
		/// <summary>
		/// 移除上传文件并取消传输
		/// </summary>
		/// <param name="strFileName"></param>
		public void RemoveUpload(string strFileName)
		{
			AirFileArgs task;
			lock (m_Files)
			{
				// The match is found on a snapshot taken under the lock; the first file whose
				// SourceFile equals strFileName exactly, with case respected, wins.
				var current = m_Files.Values.ToList();
				task = current.Find(delegate (AirFileArgs p) { return p.SourceFile == strFileName; });
			}
			if (task == null)
			{
				return;
			}
			CancelUpload(strFileName, task.ID);
			// CancelUpload has already recorded the ID when the task was found, so this check
			// keeps a second copy out.
			if (!m_RemovedFiles.Contains(task.ID))
			{
				m_RemovedFiles.Add(task.ID);
			}
		}

		/// <summary>
		///   移除当前文件传输任务
		/// </summary>
		/// <param name="strFileName"></param>
		public void RemoveCurrentUpload(string strFileName)
		{
			// Matches the current transfer by file name, ignoring case, and cancels it through the
			// device API by TaskID rather than by calling Cancel.
			if (this.GetTransferArgs(null) != null && string.Compare(this.GetTransferArgs(null).SourceFile, strFileName, StringComparison.OrdinalIgnoreCase) == 0)
			{
				SystemDeviceAPI deviceInfo = SystemDeviceAPI.Instance(m_Device.DeviceID);
				deviceInfo.CancelTask(this.GetTransferArgs(null).TaskID);
			}
		}

		/// <summary>
		///   判断strFileName文件是否已经传送
		/// </summary>
		/// <param name="strFileName"></param>
		/// <returns></returns>
		public bool IsTransfering(string strFileName)
		{
			bool result;
			lock (m_Files)
			{
				var current = m_Files.Values.ToList();
				for (int i = 0; i < current.Count; i++)
				{
					AirFileArgs eventArgs = current[i];
					if (eventArgs.SourceFile == strFileName)
					{
						// True until the transfer finishes, and still true after it finishes if
						// conversion is not done; only the first matching file is checked.
						result = (!eventArgs.HasFinished || (eventArgs.HasFinished && eventArgs.ConvertFinished == false));
						return result;
					}
				}
				// No tracked file with that name counts as not transferring.
				result = false;
			}
			return result;
		}
		#endregion

		#region 传输文件-IsSendFile
		/// <summary>
		///   根据批次的ID获取到设备信息
		/// </summary>
		/// <param name="strTaskID"></param>
		/// <returns></returns>
		public static AirDevice GetTaskDevice(string strTaskID)
		{
			AirDevice result;
			// Helpers are searched in DeviceID order, so if two batch lists held the same ID, the
			// lower DeviceID would win.
			foreach (var current in from current in m_Instances orderby current.Key select current)
			{
				if (current.Value.m_batch_files.Contains(strTaskID))
				{
					result = current.Value.m_Device;
					return result;
				}
			}
			// Example: "A1_7" not found in any batch list looks up "A1" in m_Devices; "abc", with
			// no '_', gives DummyDevice.
			var array = strTaskID.Split(new[] { '_' });
			if (array.Length <= 1)
			{
				result = DummyDevice;
			}
			else
			{
				if (m_Devices.Keys.Contains(array[0]))
				{
					result = m_Devices[array[0]];
				}
				else
				{
					result = DummyDevice;
				}
			}
			return result;
		}
		#endregion

		#region 传输文件-批处理传输
		/// <summary>
		///   接受文件
		/// </summary>
		/// <param name="e"></param>
		public void FileTransfering(AirFileArgs e)
		{
			// Failed or cancelled transfers never raise the finish event.
			if (e.HasFailed || e.HasCancelled)
			{
				return;
			}

			// Completion is signalled only after conversion has finished and a Source exists.
			if (e.ConvertFinished)
			{
				if (e.Source != null)
				{
					e.RaiseReceiveFishined();
				}
			}
		}

		/// <summary>
		///   停止传送
		/// </summary>
		public void Stop()
		{
			// The flags are set first, so IsBusy and CurrentSendingArgs change before the slower
			// socket teardown begins.
			mHasEnd = true;
			mHasFailed = true;
			IsCancellAll = true;
			try
			{
				if (m_Socket != null)
				{
					// Writes "01" to the peer before closing; a failure here is logged at CAUTION
					// and the rest of the teardown still runs.
					m_Socket.WriteText("01");
					m_Socket.Close();
					m_Socket = null;
				}
			}
			catch (Exception ex)
			{
				LogManager.LogFromManager(AirLogLevel.CAUTION, ex.ToString(), AirModelKey.Transfer);
			}
			if (m_Device != null)
			{
				var targetType = m_Device.targetType;
				var num = CommonHelper.bc8606AD49C44F9DBCC9D939687F37AD(targetType);
				// The unregister key is the converted target type, a '-', then the target ID.
				AirDevice.UnregisterDevice(m_Device.DeviceID, num + "-" + m_Device.targetID);
			}
			try
			{
				//关闭所有重新初始化的传输通道
				var deviceInfo = SystemDeviceAPI.Instance(m_Device.DeviceID);
				// Errors while closing the server sockets are swallowed, so Stop still reaches the
				// m_Device reset.
				if (deviceInfo != null)
				{
					deviceInfo.FileTransferServer.CloseAllSocket();
				}
			}
			catch (Exception)
			{

			}
			// m_Device is cleared last because the steps above still read its DeviceID. After
			// Stop, methods that read m_Device.DeviceID throw until Instances passes a device in.
			m_Device = null;
			if (LogManager.DevLogVerbose)
			{
				LogManager.Log(AirLogLevel.VERBOSE, "inter stop", AirModelKey.Transfer);
			}
		}
		#endregion

		#region 传输文件-取消发送超过一定时间的任务
		/// <summary>
		///   添加等待加载
		/// </summary>
		/// <param name="args"></param>
		public void AddWaitingRecvFile(AirFileArgs args)
		{
			lock (m_WaitingRecvFiles)
			{
				// An existing entry for the same destination path is overwritten rather than
				// duplicated.
				if (m_WaitingRecvFiles.ContainsKey(args.DestinationFile))
				{
					m_WaitingRecvFiles[args.DestinationFile] = args;
				}
				else
				{
					m_WaitingRecvFiles.Add(args.DestinationFile, args);
				}
			}
		}

		public void RemoveWaitingRecvFile(AirFileArgs args)
		{
			lock (m_WaitingRecvFiles)
			{
				string key = null;
				// The map is keyed by path, so the entry is found by a linear search on ID;
				// removal happens after the loop, so the dictionary is not changed during
				// enumeration.
				foreach (string current in m_WaitingRecvFiles.Keys)
				{
					if (m_WaitingRecvFiles[current].ID == args.ID)
					{
						key = current;
						break;
					}
				}
				if (key != null)
				{
					m_WaitingRecvFiles.Remove(key);
				}
			}
		}

		public void AddWaitingSendFile(string strID)
		{
		}

		public void RemoveWaitingSendFile(string strID)
		{
		}
		#endregion

		#region 传输文件-文件校验结果
		/// <summary>
		///   线程-发送校验结果
		/// </summary>
		/// <param name="dev"></param>
		/// <param name="blnIsPassedVerify"></param>
		/// <param name="header"></param>
		public void ThreadSendVerifyResult(AirDevice dev, bool blnIsPassedVerify, TaskSocketHeader header)
		{
			// The arguments are packed as device, header, flag; SetVerifyResultCallback unpacks
			// them by these positions, which differ from the parameter order.
			ThreadPool.QueueUserWorkItem(SetVerifyResultCallback, new object[]
			{
				dev,
				header,
				blnIsPassedVerify
			});
		}

		private void SetVerifyResultCallback(object a)
		{
			var copyOfObj = (object[])a;
			SetVerifyResult((AirDevice)copyOfObj[0], (TaskSocketHeader)copyOfObj[1], (bool)copyOfObj[2]);
		}

		/// <summary>
		///   设置校验结果
		/// </summary>
		/// <param name="dev"></param>
		/// <param name="header"></param>
		/// <param name="blnIsPassedVerify"></param>
		public void SetVerifyResult(AirDevice dev, TaskSocketHeader header, bool blnIsPassedVerify)
		{
			// A result for a file name not waiting for verification is only logged.
			if (mFilesWaitingVerify.Keys.Contains(header.FileName))
			{
				var args = mFilesWaitingVerify[header.FileName];
				// The path is the "PATH" value of the node the lookup yields for args.FileName, or
				// null when that key is absent.
				var path = DocToolsBLL.qKXMd45VkKK3FTQIIcRif8EaSj6(args.FileName, node => node.TryGetValue("PATH", out var version) ? version : null);
				if (LogManager.DevLogVerbose)
				{
					LogManager.Log(AirLogLevel.VERBOSE, "收到服务器发送来的文件校验结果" + header.FileName, AirModelKey.Transfer);
					LogManager.Log(AirLogLevel.VERBOSE, "检测地址: " + header.FileName, AirModelKey.Transfer);
					LogManager.Log(AirLogLevel.VERBOSE, "检测校验: " + args.FileName, AirModelKey.Transfer);
				}
				if (blnIsPassedVerify)
				{
					// On success the header's MD5 becomes both the source and the destination
					// checksum.
					args.HasVerifySuccessed = true;
					args.SourceChecksum = header.MD5;
					args.DestinationChecksum = args.SourceChecksum;
					// The Base64 round trip yields a new array with the same bytes, which is
					// stored on the device for the path.
					var hashCode = Convert.ToBase64String(args.SourceChecksum);
					var checksum = Convert.FromBase64String(hashCode);
					dev.SetVerifiedFile(path, checksum);
				}
				else
				{
					args.HasVerifySuccessed = false;
					// Falls back to DestinationFile when no path was found; with a path, the
					// callback raises one error per call, carrying the header file name, and
					// returns false.
					if (string.IsNullOrEmpty(path))
					{
						DocToolsBLL.sCq3JtnyrxGFBgv1gsnq(args.DestinationFile);
					}
					else
					{
						DocToolsBLL.sCq3JtnyrxGFBgv1gsnq(path);
						DocToolsBLL.lIKe3ls03CedR5sHMB2UZeIG2WE(path, (st1, st2, index, count) =>
						{
							args.RaiseError(new TransferError
							{
								VL9qO6POa8s2yyVo8iiWl0YL07I = st1,
								VqyyyY1hsZn7M53QEgRk8WjpQQn = st2,
								Data0 = header.FileName
							});
							return false;
						});
					}
					// Result codes map to errors: 3 gives File_NoSpace, 5 gives
					// File_InvalidFormat, and any other value, such as 4, gives
					// File_CheckFileAgreedFailed.
					if (header.Resault == 3)
					{
						args.RaiseError(new TransferError(TransErrorCodes.File_NoSpace));
					}
					else if (header.Resault == 5)
					{
						args.RaiseError(new TransferError(TransErrorCodes.File_InvalidFormat));
					}
					else
					{
						args.RaiseError(new TransferError(TransErrorCodes.File_CheckFileAgreedFailed));
					}
				}
				// The same tip, with state 0 and the path, is sent for both outcomes before the
				// entry is removed, so a repeated result for that name is only logged.
				var tipMessage = new object[]
				{
					new Dictionary<string, object>
					{
						["state"] = 0,
						["path"] = path
					}
				};
				MusicProto.ExeJobInfo.SetProcessTip(dev.DeviceID, TransferApi.ProcessWaitingForVerify, tipMessage);
				mFilesWaitingVerify.Remove(header.FileName);
			}
			else
			{
				if (LogManager.DevLogVerbose)
				{
					LogManager.Log(AirLogLevel.VERBOSE, "files.keys nooooooooo ", AirModelKey.Transfer);
				}
			}
		}

		public bool IsBusy
		{
			get
			{
				// A new helper counts as busy until Stop sets mHasEnd, and Instances clears
				// mHasEnd again on reconnect.
				return HasFileTransfering || CurrentTransferTask != null || mHasEnd == false;
			}
		}
		#endregion
	}
}
