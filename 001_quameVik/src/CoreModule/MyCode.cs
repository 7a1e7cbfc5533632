using System.Windows.Forms;
using TransToolLib.Mode;

namespace quameVik.CoreModule
{
    /// <summary>
    /// Static helpers that map a Windows Forms key to a PS/2 set 1 scan code, a HID usage or an
    /// Android key code.
    /// </summary>
    public  class MyCode
    {
        #region 获取扫描码和Usbhid

        /// <summary>
        /// 从获取键码获取其扫描码
        /// </summary>
        /// <param name="keyCode"></param>
        /// <returns></returns>
        public static int GetScanCode(Keys keyCode)
        {
            return 0;
        }

        /// <summary>
        /// 从扫描码获取Hid Usage
        /// </summary>
        /// <param name="ps2Set1ScanCode"></param>
        /// <returns></returns>
        public static byte GetHidUsageFromPs2Set1(int ps2Set1ScanCode)
        {
            return 0;
        }

        /// <summary>
        /// 获取安卓Code
        /// </summary>
        /// <param name="keyCode"></param>
        /// <returns></returns>
        public static AndroidKeyCode GetAndroidKeyCode(Keys keyCode, bool isShitDown)
        {
            return default(AndroidKeyCode);
        }




        #endregion
    }
}
