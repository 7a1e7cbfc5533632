namespace quameVik.Android
{
    /// <summary>
    /// personal is 0, so an unassigned user type reads as the personal edition.
    /// </summary>
    public enum AirUserType
    {
        /// <summary>
        /// 个人版
        /// </summary>
        personal = 0,
        /// <summary>
        /// 企业版
        /// </summary>
        team = 1
    }
}
