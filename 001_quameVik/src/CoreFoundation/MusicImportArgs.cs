using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 导入音乐事件参数
    /// </summary>
    public class MusicImportArgs : EventArgs
    {
        private List<FolderInfo> _list;


        /// <summary>
        /// The list is passed by reference and may be null if no folders were assigned.
        /// </summary>
        public List<FolderInfo> ListFolder { get { return _list; } set { _list = value; } }

        /// <summary>
        /// The step of the import being reported.
        /// </summary>
        public SyncState SyncState { get; set; }
    }
}
