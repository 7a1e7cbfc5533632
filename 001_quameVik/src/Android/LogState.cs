namespace quameVik.Android
{
    /// <summary>
    /// Members are implicit, Start = 0 to Complete = 4 in declared order; reordering changes their
    /// numbers.
    /// </summary>
    public enum LogState
    {
        /// <summary>
        /// 开始上传 
        /// </summary>
        Start,
        /// <summary>
        /// 准备就绪
        /// </summary>
        Prepare,
        /// <summary>
        /// 压缩中
        /// </summary>
        Compression,
        /// <summary>
        /// 上传中
        /// </summary>
        Upload,
        /// <summary>
        /// 上传完成
        /// </summary>
        Complete
    }
}
