using System;

namespace quameVik.Android
{
    /// <summary>
    /// 站点访问异常事件参数
    /// </summary>
    public class AirServerArgs : EventArgs
    {
        /// <summary>
        /// 返回值状态
        /// </summary>
        public bool Result;
        /// <summary>
        /// 错误信息
        /// </summary>
        public string ErrMsg;
    }
}
