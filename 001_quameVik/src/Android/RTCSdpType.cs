namespace quameVik.Android
{
    /// <summary>
    /// sdp类型
    /// </summary>
    public enum RTCSdpType
    {
        /// <summary>
        /// offer类型的sdp
        /// </summary>
        OfferSdp = 0,
        /// <summary>
        /// answer 类型的sdp
        /// </summary>
        AnswerSdp = 1
    }
}
