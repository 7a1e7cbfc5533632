using WMPLib;

namespace quameVik.Components
{
    /// <summary>
    /// 播放器：由地址得到媒体对象。
    /// Stands in for the system media player's object with the one member the playlist calls:
    /// it describes a media by its address and plays nothing.
    /// </summary>
    public class WMPPlayer
    {
        /// <summary>
        /// A media object for the url (local path or web address).
        /// </summary>
        public object newMedia(string bstrURL)
        {
            return new Media(bstrURL);
        }

        private class Media : IWMPMedia
        {
            private readonly string url;

            public Media(string url)
            {
                this.url = url;
            }

            public string sourceURL
            {
                get { return url; }
            }
        }
    }
}
