using System;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>
    /// Watches the mouse over a window and reports its presses as MouseEventWithAction. The
    /// windows that hold one (tips, the floating button, the recording timer) hand themselves in.
    /// </summary>
    public class AirMouseHook
    {
        private readonly Control owner;

        public event EventHandler<MouseEventWithAction> MouseDown;

        public AirMouseHook(Control owner)
        {
            this.owner = owner;
            if (owner != null)
            {
                owner.MouseDown += OnOwnerMouseDown;
            }
        }

        private void OnOwnerMouseDown(object sender, MouseEventArgs e)
        {
            MouseDown?.Invoke(this, new MouseEventWithAction(e.Button, e.Clicks, e.X, e.Y, e.Delta, AirMouseAction.Down));
        }
    }
}
