namespace quameVik.Components
{
    /// <summary>
    /// Each value equals its number of image states (1 to 8), so it can be used directly as a
    /// count; there is no zero member.
    /// </summary>
    public enum ImageState
    {
        /// <summary>
        /// 单状态
        /// </summary>
        OneState = 1,
        /// <summary>
        /// 双状态
        /// </summary>
        TwoState = 2,
        /// <summary>
        /// 三状态
        /// </summary>
        ThreeState = 3,
        /// <summary>
        /// 四状态
        /// </summary>
        FourState = 4,
        /// <summary>
        /// 五状态
        /// </summary>
        FiveState = 5,
        /// <summary>
        /// 六状态
        /// </summary>
        SixState = 6,
        /// <summary>
        /// 七状态
        /// </summary>
        SevenState = 7,
        /// <summary>
        /// 八状态
        /// </summary>
        EightState = 8,
        /// <summary>
        /// 短名称：单状态图片（禁用时置灰）
        /// </summary>
        Normal = OneState,
        ImageNormal = OneState,
        Disable = OneState,
        Two = TwoState,
        Three = ThreeState,
        /// <summary>
        /// 鼠标状态图片：正常、悬停、按下、禁用
        /// </summary>
        MouseState = FourState
    }
}
