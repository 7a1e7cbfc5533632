namespace quameVik.Android
{
    /// <summary>
    /// 控制类型
    /// </summary>
    public enum RTCControlOperate
    {
        /// <summary>
        /// 直播、音视频的操作
        /// </summary>
        LiveOperate_START,

        /// <summary>
        /// 直播初始化中
        /// </summary>
        Live_Starting = 1,

        /// <summary>
        /// 直播暂停
        /// </summary>
        Live_Pause,

        /// <summary>
        /// 直播关闭
        /// </summary>
        Live_Stop,

  

        /// <summary>
        /// 视频初始化中
        /// </summary>
        Video_Starting,

        /// <summary>
        /// 视频画面暂停
        /// </summary>
        Video_Pause,

        /// <summary>
        /// 视频画面关闭
        /// </summary>
        Video_Stop,

       
        /// <summary>
        /// 音频初始化中
        /// </summary>
        Audio_Starting,

        /// <summary>
        /// 音频声音暂停
        /// </summary>
        Audio_Pause,

        /// <summary>
        /// 音频关闭
        /// </summary>
        Audio_Stop,



        /// <summary>
        /// 直播、音视频的操作
        /// </summary>
        LiveOperate_END,
        Live_Pausing = Live_Pause,
        AudioState_Starting = Audio_Starting,
        AudioState_Pausing = Audio_Pause,
        All_Starting = LiveOperate_END + 1,
        All_Pausing
    }

}
