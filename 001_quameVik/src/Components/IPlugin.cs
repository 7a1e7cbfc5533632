/*
 * The base plugin contract; a plugin only has to report a name.
 */
using System.Windows.Forms;
using System.ComponentModel.Design;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public interface IPlugin
    {
        string Name { get; }
    }
}
