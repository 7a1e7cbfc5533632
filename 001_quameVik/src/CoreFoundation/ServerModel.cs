using System;
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 自定义事件参数
    /// </summary>
    [Serializable]
    public class ServerArgs : EventArgs
    {
        /// <summary>
        /// 错误码
        /// </summary>
        public int Code;
        /// <summary>
        /// 错误信息
        /// </summary>
        public string Msg;
        /// <summary>
        /// 提示信息
        /// </summary>
        public string Message;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ServerArgs()
        {
            Code = -1;
            Msg = string.Empty;
            Message = string.Empty;
        }
    }

    /// <summary>
    /// 自定义事件参数带数据
    /// </summary>
    [Serializable]
    public class ServerArgs<T> : ServerArgs
    {
        /// <summary>
        /// 数据
        /// </summary>
        public T Data;
    }

    /// <summary>
    /// 自定义事件参数带额外数据
    /// </summary>
    [Serializable]
    public class ServerExtraArgs<T1, T2> : EventArgs
    {
        /// <summary>
        /// 错误码
        /// </summary>
        public int Code;
        /// <summary>
        /// 错误信息
        /// </summary>
        public string Msg;
        /// <summary>
        /// 数据
        /// </summary>
        public T1 Data;
        /// <summary>
        /// 额外数据
        /// </summary>
        public T2 Extra;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ServerExtraArgs()
        {
            Code = -1;
            Msg = string.Empty;
        }
    }
}
