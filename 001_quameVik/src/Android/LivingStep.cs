/*
 * Steps numbered 0 to 11 in declaration order; None is zero, so a LivingStep field reads as None
 * until it is set.
 */
namespace quameVik.Android
{
    /// <summary>
    /// 画质步骤
    /// </summary>
    public enum LivingStep
    {
        None = 0,
        PresenterResponse = 1,
        ViewerResponse = 2,
        OpenSuccess = 3,
        Heartbeat = 4,
        IceCandidate = 5,
        Viewer = 6,
        ChatResponse = 7,
        StopCommunication = 8,
        LStateChangeNotice = 9,
        LViewerChangeNotice = 10,
        CastTimeWarn = 11, // 投屏时长超过10分钟 - 限制
    }
}
