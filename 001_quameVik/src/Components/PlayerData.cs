using quameVik.CoreFoundation;

namespace quameVik.Components {
    /// <summary>
    /// 播放来源
    /// </summary>
    public enum PlaySource {
        /// <summary>
        /// 本地
        /// </summary>
        Local,
        /// <summary>
        /// 网络
        /// </summary>
        Web,
        /// <summary>
        /// 铃声
        /// </summary>
        Ringtone,
        /// <summary>
        /// 电台
        /// </summary>
        Radio,
        /// <summary>
        /// 未定义
        /// </summary>
        Undefined
    }

    /// <summary>
    /// 用户播放模式
    /// </summary>
    public enum UserPlayMode {
        /// <summary>
        /// 未定义
        /// </summary>
        Undefined = -1,
        /// <summary>
        /// 顺序播放
        /// </summary>
        OrderPlay = 0,
        /// <summary>
        /// 循环
        /// </summary>
        LoopPlay = 1,
        /// <summary>
        /// 随机播放
        /// </summary>
        RandomPlay = 2,
        /// <summary>
        /// 单曲循环
        /// </summary>
        SingleCycle = 3
    }

    /// <summary>
    /// Explicit values 0 to 2; Google is a web source played on the device while playback is local.
    /// </summary>
    public enum PlaylistType {
        /// <summary>
        /// 本地
        /// </summary>
        Local = 0,
        /// <summary>
        /// 网络
        /// </summary>
        Web = 1,
        /// <summary>
        /// 网络 本地播放时设备上网络播放
        /// </summary>
        Google = 2,
        All = 3,
        Shuffer = 4
    }
}
