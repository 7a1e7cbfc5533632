using System;

namespace quameVik.Android
{
    /// <summary>
    /// Exception and Error are fixed at 20001 and 20002, and the three after them follow as 20003
    /// to 20005, the same values as in RTCErrorType.
    /// </summary>
    public enum RTCErrorCode
    {
        /// <summary>
        /// 没有错误
        /// </summary>
        Success = 0,
        /// <summary>
        /// 异常类型
        /// </summary>
        Exception = 20001,
        /// <summary>
        /// 一般错误
        /// </summary>
        Error = 20002,
        /// <summary>
        /// 共享内存启动失败
        /// </summary>
        ShareMemoryCreateError,
        /// <summary>
        /// 采集端创建失败
        /// </summary>
        CaptureCreateError,
        /// <summary>
        /// 采集帧失败
        /// </summary>
        CaptureImageError
    }
}
