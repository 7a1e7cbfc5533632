using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 上传音频参数
    /// </summary>
    public class UploadWaveArgs : EventArgs
    {
        private MusicInfo _UploadInfo;


        /// <summary>
        /// The song is kept by reference. The receiver sees later changes, such as WaveUpload being
        /// set.
        /// </summary>
        /// <summary>
        /// Reports a step of the wave upload rather than one song.
        /// </summary>
        public UploadWaveArgs()
        {
        }

        public UploadWaveArgs(MusicInfo info)
        {
            _UploadInfo = info;
        }


        public MusicInfo UploadInfo { get { return _UploadInfo; } set { _UploadInfo = value; } }

        /// <summary>
        /// The step of the wave upload being reported.
        /// </summary>
        public SyncState SyncState { get; set; }
    }
}
