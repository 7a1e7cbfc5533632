using System.Runtime.InteropServices;

namespace quameVik.Android
{
    /// <summary>Tells whether a window covers its whole screen.</summary>
    public static class FullScreenDetector
    {
        /// <summary>A window rectangle as user32 gives it.</summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct W32RECT
        {
            public int Left;
            public int Top;
            public int Right;
            public int Bottom;
        }
    }
}
