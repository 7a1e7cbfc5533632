using quameVik.Android.ARDevice;
using quameVik.Android.ARGlass;
using quameVik.Device;
using System.Threading;

namespace quameVik.Android
{
    /// <summary>
    /// function key list, use capability API to query exist key list before calling this function
    /// </summary>
    public enum AccessibilityFunctionKey
    {
        /// <summary>
        /// Only Back has an explicit value, so Home, TaskList, SwipeUp and SwipeDown take 2 to 5 by
        /// position, and inserting a member renumbers every implicit one after it.
        /// </summary>
        Back = 1,
        Home,
        TaskList,
        /// <summary>
        /// swipe up
        /// </summary>
        SwipeUp,
        /// <summary>
        /// swipe down
        /// </summary>
        SwipeDown,
        /// <summary>
        /// Volumedown
        /// </summary>
        VolumeDown = 4,
        /// <summary>
        /// Volumeup
        /// </summary>
        VolumeUp,
        PowerButton,

        #region only for watch
        /// <summary>
        /// 屏幕解锁
        /// </summary>
        Unlock = 9,
        /// <summary>
        /// 屏幕锁定
        /// </summary>
        Lock,
        #endregion

        Up = 10,
        Down,
        Left,
        Right,
    }
}
