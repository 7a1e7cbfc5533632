namespace quameVik.Android
{
    /// <summary>
    /// native层接口
    /// </summary>
    public enum RTCInterfaceType
    {
        /// <summary>
        /// 设置选项
        /// </summary>
        SetOptions = 0,
        /// <summary>
        /// 操作直播
        /// </summary>
        LiveControl,
        /// <summary>
        /// 获取屏幕信息
        /// </summary>
        GetScreenInfo,
        /// <summary>
        /// 活的rtc状态
        /// </summary>
        GetRtcState,
        /// <summary>
        /// 设置直播
        /// </summary>
        SetLivingState,
        /// <summary>
        /// 设置屏幕鼠标
        /// </summary>
        SetMouseState,
        /// <summary>
        /// 获取摄像头状态
        /// </summary>
        GetCameraState,
        /// <summary>
        /// 设置数据通道状态
        /// </summary>
        SetDataChannelState
        /// <summary>
        /// 获取编解码候选信息
        /// </summary>,
        ,GetCodecDetail
        /// <summary>
        /// 重设共享内存
        /// 作用: 一般外部存放录制软件，如果检测到较长时间没有管道数据就可以尝试调用这个函数
        /// 为管道创建新的共享内存
        /// </summary>
        ,ResetShareMemory

    }
}
