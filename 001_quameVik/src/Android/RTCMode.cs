namespace quameVik.Android
{
    /// <summary>
    /// Values start at 1, so 0 is not a named mode; End is 5, one past ScreenViewerShare at 4.
    /// </summary>
    public enum RTCMode
    {
        /// <summary>
        /// 手机摄像头、Windows摄像头（采集摄像头，接收摄像头）
        /// </summary>
        Camera = 1,
        /// <summary>
        /// 手机投屏、Windows截屏投屏（采集屏幕，接收屏幕投屏）
        /// </summary>
        ScreenShare,
        /// <summary>
        /// 客户端一端上采集屏幕，一端获取屏幕
        /// </summary>
        ScreenViewer,
        /// <summary>
        /// 客户端两端采集屏幕并都接受另一端的屏幕
        /// </summary>
        ScreenViewerShare,
        End
    }
}
