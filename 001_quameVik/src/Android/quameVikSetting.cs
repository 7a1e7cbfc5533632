using System.Drawing;

namespace quameVik.Android
{
    /// <summary>The colours the connection views share: the blue of links and buttons, the red of cancel.</summary>
    public static class quameVikSetting
    {
        public static readonly Color DEFAULT_BLUE = Color.FromArgb(0x31, 0x82, 0xF7);
        public static readonly Color DEFAULT_RED = Color.FromArgb(0xE5, 0x39, 0x35);
    }
}
