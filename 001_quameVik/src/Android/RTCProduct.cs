namespace quameVik.Android
{
    /// <summary>
    /// 产品类型
    /// </summary>
    public enum RTCProduct
    {
        /// <summary>
        /// Product values run 1 to 6 and then jump to 31, so 7 to 30 cast to unnamed values.
        /// </summary>
        None = 0,
        /// <summary>
        /// 个人版-投屏
        /// </summary>
        Personal = 1,
        /// <summary>
        /// 个人版-远程支持
        /// </summary>
        PersonalRS = 2,
        /// <summary>
        /// 乐播投屏
        /// </summary>
        Cast = 3,
        /// <summary>
        /// 儿童版
        /// </summary>
        Kid = 4,
        /// <summary>
        /// 企业版-远程摄像头
        /// </summary>
        Biz = 5,
        /// <summary>
        /// 企业版-支持
        /// </summary>
        BizRS = 6,
        FlashGetCast=31,
        Business = Biz,
        BusinessSOS = BizRS,
        PersonalSOS = PersonalRS
    }
}
