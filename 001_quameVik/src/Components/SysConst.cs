namespace quameVik.Components
{
    /// <summary>
    /// 程序运行中共用的设置值。
    /// </summary>
    public static class SysConst
    {
        private static string airPlayDeviceName = "";

        /// <summary>支持 AirPlay 镜像的设备名；没有时为空串</summary>
        public static string AirPlayDeviceName
        {
            get { return airPlayDeviceName; }
            set { airPlayDeviceName = value ?? ""; }
        }

        /// <summary>是否还显示 SNS 对话框</summary>
        public static bool IsShowSNSDialog { get; set; } = true;
    }
}
