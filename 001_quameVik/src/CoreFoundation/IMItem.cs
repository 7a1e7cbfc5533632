namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A messenger account; IMCustom holds free text next to the IMType value.
    /// </summary>
    public class IMItem : AddressItem
    {
        public IMType IMType { set; get; }
        public string IMCustom { set; get; }

        /// <summary>
        /// The type's name, e.g. "QQ".
        /// </summary>
        public string TypeString { get { return IMType.ToString(); } }

        /// <summary>
        /// The service's name: the free text for a custom service, else the type's name.
        /// </summary>
        public string Service { get { return IMType == IMType.Custom && !string.IsNullOrEmpty(IMCustom) ? IMCustom : TypeString; } }
    }
}
