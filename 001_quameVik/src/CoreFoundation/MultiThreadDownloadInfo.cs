namespace quameVik.CoreFoundation
{
    /// <summary>The extra record of a download task (SelfDefineInfomation.JsonInfo), as JSON text.</summary>
    public class MultiThreadDownloadInfo
    {
        /// <summary>The user the file was sent to or by.</summary>
        public string UiD { get; set; }

        /// <summary>The file's original name, zipped and in Base64 (see Encrypt.UnzipFromBase64Str).</summary>
        public string AppleOriApplicationName { get; set; }

        /// <summary>The address that names the file when checking for an earlier download of it.</summary>
        public string UriForCheckFileExist { get; set; }

        /// <summary>The file's version; an earlier download of another version is fetched again.</summary>
        public int UriForCheckFileVersionNum { get; set; }

        /// <summary>The folder beside the usual one where the file may also be kept.</summary>
        public string CoexistSaveDirectory { get; set; }

        public static MultiThreadDownloadInfo Parse(string json)
        {
            return MyJson.DeserializeFromJsonString<MultiThreadDownloadInfo>(json, new MultiThreadDownloadInfo());
        }

        public string ToJson()
        {
            return MyJson.SerializeToJsonString(this, true);
        }
    }
}
