using System.Drawing;
using System.IO;

namespace quameVik.Android
{
    /// <summary>Helpers of the device summary (AndroidDeviceSummary.GetDevicePhoto).</summary>
    public static class Utilities
    {
        /// <summary>A MAC address written with ':' between its bytes, e.g. "2A-20-DF-A1-73-97" gives "2A:20:DF:A1:73:97".</summary>
        public static string ReplaceMAC(string strMac)
        {
            return (strMac ?? string.Empty).Trim().Replace('-', ':');
        }

        /// <summary>The program's image of that name (see MyResource.GetImage).</summary>
        public static Image GetImageFromResource(string strName)
        {
            return quameVik.CoreModule.MyResource.GetImage(strName);
        }

        /// <summary>The picture of the model in the folder (its name + ".png"); null when there is none.</summary>
        public static Image CreateImage(string strFolder, string strModel)
        {
            string strFile = Path.Combine(strFolder ?? string.Empty, (strModel ?? string.Empty).Trim() + ".png");
            return File.Exists(strFile) ? quameVik.CoreFoundation.Utility.GetImageFormFile(strFile) : null;
        }
    }
}
