using System;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>A shortcut key of the full-screen tool bar, to be sent to the device.</summary>
    public class AirShortcutKeyArgs : EventArgs
    {
        public AirShortcutKeyArgs(Keys keyData)
        {
            KeyData = keyData;
        }

        public Keys KeyData { get; private set; }
    }
}
