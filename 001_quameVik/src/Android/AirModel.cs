using System;
using System.Net;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// The account's data from the server that the user object reads: the last reply of the
    /// storage and advertisement calls (BrCRZFTigpl), and where their pictures are kept.
    /// </summary>
    public class AirModel
    {
        private static readonly AirModel s_Instance = new AirModel();

        public static AirModel Instance
        {
            get { return s_Instance; }
        }

        /// <summary>The last reply of the server for the account's storage and advertisements.</summary>
        public JsonObject BrCRZFTigpl;

        /// <summary>The folder that the account's downloaded pictures go to.</summary>
        public string DowLocationJsonConfig = System.IO.Path.Combine(AirSetting.GetUserDataFolder(), "Store");

        /// <summary>The prefix of a nick name that came from another kind of account.</summary>
        public string GetServicePath(AirModelName name)
        {
            return name == AirModelName.Account ? string.Empty : name.ToString() + ":";
        }

        public void DownloadFile(string strUrl, string strPath)
        {
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strPath));
            using (WebClient client = new WebClient())
                client.DownloadFile(strUrl, strPath);
        }
    }
}
