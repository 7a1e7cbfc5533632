namespace quameVik.Components
{
    /// <summary>
    /// 操作类型.
    /// </summary>
    public enum ActionFuncType
    {
        /// <summary>
        /// 无.
        /// </summary>
        None=0,
        /// <summary>
        /// 欢迎界面.
        /// </summary>
        Welcome,
        /// <summary>
        /// 网站.
        /// </summary>
        Site,
        /// <summary>
        /// 应用管理.
        /// </summary>
        App,
        /// <summary>
        /// 音乐管理.
        /// </summary>
        Music,
        /// <summary>
        /// 铃声管理.
        /// </summary>
        Ringtone,
        /// <summary>
        /// 视频管理.
        /// </summary>
        Video,
        /// <summary>
        /// 照片管理.
        /// </summary>
        Photo,
        /// <summary>
        /// 书籍管理.
        /// </summary>
        EBook,
        /// <summary>
        /// 课程管理.
        /// </summary>
        Course,
        /// <summary>
        /// 越狱管理.
        /// </summary>
        Jailbreak 
    }
}
