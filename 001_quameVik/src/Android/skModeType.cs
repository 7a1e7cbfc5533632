namespace quameVik.Android
{
    public enum skModeType
    {
        /// <summary>
        /// There is no 0 member, so an unassigned field holds an unnamed value; the groups start at
        /// 1, 11 and 101.
        /// </summary>
        Biz_Web = 1,
        Biz_PC = 2,
        Biz_Phone = 3,
        Biz_Web_PC = 4,

        /// <summary>
        /// 通用远程支持 - web端
        /// </summary>
        RS_Web = 11,
        /// <summary>
        /// 通用远程支持 - win端
        /// </summary>
        RS_Win = 12,
        /// <summary>
        /// 通用远程支持 - mac端
        /// </summary>
        RS_Mac=13,
        /// <summary>
        /// 通用远程支持 - android端
        /// </summary>
        RS_Android = 14,
        /// <summary>
        /// 通用远程支持 - iOS端
        /// </summary>
        RS_iOS = 15,
        /// <summary>
        /// 通用远程支持 - web-MDM方式登录-
        /// </summary>
        RS_Web_MDM = 16,

        /// <summary>
        /// 企业客户端raspberryPI（内网）
        /// </summary>
        Biz_Web_Local = 17,
        Biz_Web_API = 18,

        Kid_Web_Parent = 101
    }
}
