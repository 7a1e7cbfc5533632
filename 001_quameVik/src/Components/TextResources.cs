namespace quameVik.Components
{
    /// <summary>
    /// 界面文字资源。
    /// The texts are not part of this repository, so each resource reads as its own key.
    /// </summary>
    public static class TextResources
    {
        public static string PhoneConnecting
        {
            get { return "PhoneConnecting"; }
        }
    }
}
