using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
    /// <summary>
    /// Used for custom painting: receives the control, its Graphics surface and the background
    /// image to draw.
    /// </summary>
    public delegate void delegateDrawButtom(Control sender, Graphics g, Image back);
    public class skRadioButton : skButton
    {

        public skRadioButton()
        {
            mButtonStyle = skButtonStyle.Radio;
        }

    }
    public class skCheckBox : skButton
    {
        public skCheckBox()
        {
            mButtonStyle = skButtonStyle.Check;
        }
    }
}
