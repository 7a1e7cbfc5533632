// Stand-in for the ZBobb AlphaBlendTextBox control (a text box drawn with a see-through background),
// which no registry serves. The program only declares a field of this type, so it is a plain text box.
using System.Windows.Forms;

namespace ZBobb
{
    public class AlphaBlendTextBox : TextBox
    {
    }
}
