using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 比较结果
    /// </summary>
    public class MusicCompareCompletedArgs : EventArgs
    {
        /// <summary>
        /// 新音乐数目
        /// </summary>
        private int _NewMusicCount;
        /// <summary>
        /// 修改的音乐数目
        /// </summary>
        private int _ModifyMusicCount;
        /// <summary>
        /// 如果苹果设备的音乐累加
        /// </summary>
        private int _OldMusicCount;
        /// <summary>
        /// 是否分析
        /// </summary>
        private bool _StartAnalysis;

        /// <summary>
        /// 新音乐数目
        /// </summary>
        public int NewMusicCount { get { return _NewMusicCount; } set { _NewMusicCount = value; } }
        /// <summary>
        /// 修改的音乐数目
        /// </summary>
        public int ModifyMusicCount { get { return _ModifyMusicCount; } set { _ModifyMusicCount = value; } }
        /// <summary>
        /// 如果苹果设备的音乐累加
        /// </summary>
        public int OldMusicCount { get { return _OldMusicCount; } set { _OldMusicCount = value; } }
        /// <summary>
        /// 是否分析
        /// </summary>
        public bool StartAnalysis { get { return _StartAnalysis; } set { _StartAnalysis = value; } }
    }
}
