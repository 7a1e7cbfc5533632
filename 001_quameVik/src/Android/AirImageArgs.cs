using System;
using System.Drawing;

namespace quameVik.Android
{
    /// <summary>An image downloaded for a key (a notification icon, an avatar, a thumbnail).</summary>
    public class AirImageArgs : EventArgs
    {
        public string Key;
        public Image Image;
    }
}
