/*
 * A web site plugin contract for sharing a package and navigating to a URL.
 */
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public interface IPluginWebSite : IPlugin
    {
        void ShareSoft2TonbugTui(PackageInfo package);

        void NavigateInTonbutui(string url);
    }
}
