/*
 * A download plugin contract that adds two specific download calls to the general multi-thread
 * download contract.
 */
using System.Data.SQLite;
using System.Windows.Forms;
using System.ComponentModel.Design;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public interface IPluginDownloadManager : IPlugin, IMultiThreadDownload
    {
        MultiThreadDownloadItemInfo GoogleMusicDownload(string strCode,string strName);
        void ScreenshotPluginDownload(string strVersion);
    }
}
