namespace quameVik.Components
{
    /// <summary>
    /// None is 0; ALL is last and stands for every case.
    /// </summary>
    public enum LyricsState
    {
        /// <summary>
        /// 无歌词
        /// </summary>
        None,

        /// <summary>
        /// 有歌词
        /// </summary>
        LRC,

        /// <summary>
        /// 可获取但没找到
        /// </summary>
        IOS,

        /// <summary>
        /// 所有情况
        /// </summary>
        ALL
    }
}
