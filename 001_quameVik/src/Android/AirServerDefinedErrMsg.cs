using System;
using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// 服务器自定义提示信息类，连同按钮信息
    /// </summary>
    public class AirServerDefinedErrMsg
    {
        /// <summary>
        /// 提示标题
        /// </summary>
        public string Title;
        /// <summary>
        /// 提示内容
        /// </summary>
        public string Body;
        /// <summary>
        /// 按钮
        /// </summary>
        public List<AirServerDefinedErrMsgButtonEvent> Buttons;
        /// <summary>
        /// The whole server reply becomes Body. Title and Buttons stay null, so callers must check
        /// them before use.
        /// </summary>
        public static AirServerDefinedErrMsg Parse(string strReturn)
        {
            AirServerDefinedErrMsg msg = new AirServerDefinedErrMsg();
            msg.Body = strReturn;
            return msg;
        }
    }

    /// <summary>
    /// 服务器自定义消息按钮时间
    /// </summary>
    public class AirServerDefinedErrMsgButtonEvent
    {
        /// <summary>
        /// 按钮标题
        /// </summary>
        public string Title;
        /// <summary>
        /// 按钮内容
        /// </summary>
        public string Name;
        /// <summary>
        /// 页面链接
        /// </summary>
        public string Url;
        /// <summary>
        /// 按钮类型，如：关闭，自定义，确认，取消等
        /// </summary>
        public string Type;
        /// <summary>
        /// 是否为默认按钮
        /// </summary>
        public bool IsDefault;
    }
}
