namespace quameVik.Android
{
    /// <summary>
    /// 站点配置
    /// </summary>
    [System.Serializable]
    public class AirServerDeploy
    {
        /// <summary>
        /// 域名
        /// </summary>
        public System.Collections.Generic.Dictionary<object, object> Domain;
        /// <summary>
        /// 工商Key
        /// </summary>
        public string BizDesKey;
        /// <summary>
        /// 个人Key
        /// </summary>
        public string PersonDesKey;
    }
}
