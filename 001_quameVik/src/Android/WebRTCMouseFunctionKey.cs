namespace quameVik.Android
{
    /// <summary>
    /// 鼠标按键.
    /// </summary>
    public enum WebRTCMouseFunctionKey
    {
        /// <summary>
        /// 电源
        /// </summary>
        ScreenOnAndOff = -3,
        /// <summary>
        /// 通知栏
        /// </summary>
        Notification = -2,
        /// <summary>
        /// 控制中心
        /// </summary>
        ControlCenter = -1,

        /// <summary>
        /// 向左.
        /// </summary>
        Left = 21,
        /// <summary>
        ///  向右.
        /// </summary>
        Right = 22,
        /// <summary>
        /// 向上
        /// </summary>
        Up = 19,
        /// <summary>
        /// 向下
        /// </summary>
        Down = 20,
        /// <summary>
        /// 主屏
        /// </summary>
        Home = 3,
        /// <summary>
        /// 尾
        /// </summary>
        End = 123,
        /// <summary>
        /// 菜单
        /// </summary>
        Menu = 82,
        /// <summary>
        /// esc 返回
        /// </summary>
        Esc = 4,
        /// <summary>
        /// 确定enter
        /// </summary>
        Enter = 66,
        /// <summary>
        /// Homepage
        /// </summary>
        Homepage = 3,
        /// <summary>
        /// 任务列表
        /// </summary>
        TaskList = 187,
        /// <summary>
        /// 切换
        /// </summary>
        Tab = 61,
        /// <summary>
        /// 换行
        /// </summary>
        ChangeLine = 12,
        /// <summary>
        /// 删除
        /// </summary>
        Delete = 112,
        /// <summary>
        /// ctrl
        /// </summary>
        Control=113,
        /// <summary>
        /// alt
        /// </summary>
        ALT=57,
        /// <summary>
        /// 音量变小
        /// </summary>
        VoiceVolumnDown = 25,
        /// <summary>
        /// 锁屏
        /// </summary>
        Lock = 26
    }
}
