namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A messenger account; IMCustom holds free text next to the IMType value.
    /// </summary>
    public class IMItem : ContactItem
    {
        public IMType IMType { set; get; }
        public string IMCustom { set; get; }
    }
}
