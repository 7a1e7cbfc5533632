namespace quameVik.Android
{
    /// <summary>Text hashes and encodings of the remote-support requests.</summary>
    public static class StringUtil
    {
        /// <summary>The lower-case MD5 hex of the UTF-8 text.</summary>
        public static string Md5Encrypto(string strText)
        {
            return quameVik.CoreFoundation.Common.GetMd5Hex(strText);
        }
    }
}
