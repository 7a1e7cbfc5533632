namespace quameVik.Android
{
    /// <summary>
    /// 鼠标按键.
    /// </summary>
    public enum MouseFunctionKey
    {
        /// <summary>
        /// 向左.
        /// </summary>
        Left = 0,
        /// <summary>
        ///  向右.
        /// </summary>
        Right,
        /// <summary>
        /// 向上
        /// </summary>
        Up,
        /// <summary>
        /// 向下
        /// </summary>
        Down,
        /// <summary>
        /// 主屏
        /// </summary>
        Home,
        /// <summary>
        /// 尾
        /// </summary>
        End,
        /// <summary>
        /// 菜单
        /// </summary>
        Menu,
        /// <summary>
        /// esc 返回
        /// </summary>
        Esc,
        /// <summary>
        /// 确定enter
        /// </summary>
        Enter = 8,
        /// <summary>
        /// Homepage
        /// </summary>
        Homepage =9,
        /// <summary>
        /// 任务列表
        /// </summary>
        TaskList= 10,


        /// <summary>
        /// 切换
        /// </summary>
        Tab,
        /// <summary>
        /// 换行
        /// </summary>
        ChangeLine,
        /// <summary>
        /// 删除
        /// </summary>
        Delete,
        /// <summary>
        /// 音量变大
        /// </summary>
        VoiceVolumnUp = Delete + 11,
        /// <summary>
        /// 音量变小
        /// </summary>
        VoiceVolumnDown,
        /// <summary>
        /// 锁屏
        /// </summary>
        Lock,
        VolumeUp = VoiceVolumnUp,
        VolumeDown = VoiceVolumnDown,
        VolumeMute = Lock + 1,
        Full,
        ScreenOn,
        ScreenOff,
        Unlock
    }
}
