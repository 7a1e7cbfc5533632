namespace quameVik.Android {
    /// <summary>
    /// 发送文件，有目录信息
    /// </summary>
    public struct SendFileInfo {
        /// <summary>
        /// 目录信息
        /// </summary>
        public string Path;

        /// <summary>
        ///持续时间
        /// </summary>
        public int Duration;
    }
}
