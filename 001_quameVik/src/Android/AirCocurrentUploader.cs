using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Threading;

namespace quameVik.Android
{
    /// <summary>
    /// 并发上传文件类
    /// </summary>
    public class AirCocurrentUploader
    {
        private ConcurrentQueue<AirFileArgs> _QUploadeQueue;
        private Dictionary<string, AirDevice> _DevicesToUpload;
        /// <summary>
        /// Neither parameter is stored, so the concurrency count does not limit how many upload
        /// threads AddTaskToAll starts.
        /// </summary>
        public AirCocurrentUploader(int intCocurrentCount, DummyDeviceType dummyType)
        {
            _QUploadeQueue = new ConcurrentQueue<AirFileArgs>();
            _DevicesToUpload = new Dictionary<string, AirDevice>(StringComparer.InvariantCultureIgnoreCase);
        }

        public void AddTask(string strDeviceID)
        {//设备注册后添加设备到上传文件列表
            lock (_DevicesToUpload)
            {
                // The key is the device ID with the platform number appended, compared ignoring
                // case. Adding the same device twice on the same platform makes Dictionary.Add
                // throw ArgumentException.
                _DevicesToUpload.Add(strDeviceID + AirGlobal._intPlatform.ToString(), new AirDevice(strDeviceID));
            }
        }

        public void AddTaskToAll(List<AirFileArgs> tasks)
        {//添加任务到所有设备
            int intCharge = 0;
            int intDownloadOption = 0;
            // The lock only covers starting the threads. The threads go on reading the device
            // entry after the lock is released.
            lock (_DevicesToUpload)
            {
                foreach (var d in _DevicesToUpload)
                {
                    // One background thread per registered device. Every thread puts the whole
                    // task list into its own queue and then drains it, so each file is uploaded
                    // once per device.
                    var t = new ThreadStart(() =>
                    {
                        var queue = new ConcurrentQueue<AirFileArgs>();
                        foreach (var file in tasks)
                        {
                            queue.Enqueue(file);
                        }
                        while (queue.Count > 0)
                        {
                            if (queue.TryDequeue(out AirFileArgs file))
                            {
                                // The dictionary entry is the device that AddTask stored; its
                                // transfer server is made on first use.
                                if (d.Value.FileTransferServer == null)
                                {
                                    d.Value.FileTransferServer = new AirFileTransferServer();
                                }
                                var err = new AirServerRequestErrorArgs();
                                d.Value.FileTransferServer.UploadFile(file.DeviceID, file.SrcPath, file.DstPath, file.Mode, file.NewName, intCharge, file.Accuracy, file.Latitude, file.Longitude, file.PhotoSynthesis, intDownloadOption, err);
                            }
                        }
                    });
                    new Thread(t)
                    {
                        IsBackground = true
                    }.Start();
                }
            }
        }


        /// <summary>
        /// 停止台所有上传任务
        /// </summary>
        public void Stop()
        {
        }
    }
}
