namespace quameVik.Components
{
    /// <summary>
    /// Declaration order follows the loading sequence, from the first info load through to new-file
    /// loading being complete.
    /// </summary>
    public enum ApplePackageReaderSchedule
    {
        /// <summary>
        /// 信息加载开始
        /// </summary>
        InfoLoadStart,
        /// <summary>
        /// 数据库信息加载开始
        /// </summary>
        DBInfoLoadStart,
        /// <summary>
        /// 信息加载完成
        /// </summary>
        DBInfoLoadComplete,
        /// <summary>
        /// 信息取完数据显示
        /// </summary>
        LoadInfo2Show,
        /// <summary>
        /// 新文件信息加载开始
        /// </summary>
        NewFileInfoLoadStart,
        /// <summary>
        /// 新文件信息加载完毕
        /// </summary>
        NewFileInfoLoadComplete
    }
}
