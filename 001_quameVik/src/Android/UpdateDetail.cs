/*
 * Holds update information as plain fields. UpdateDetailPhp mirrors the check response that
 * MyUpdate reads, which uses its url_download and app_ver. Both constructors start the string
 * fields empty rather than null.
 */
using System;

namespace quameVik.Android
{
	public class UpdateDetail
	{
		public string Version;
		public int BuildVersion;
		public string Name;
		public string UpdateLog;
		public string HashIniUrl;
		public bool Force;
        public string DownloadHead;


        /// <summary>
        /// BuildVersion and Force keep their defaults of 0 and false.
        /// </summary>
        public UpdateDetail()
		{
			Version = string.Empty;
			Name = string.Empty;
			UpdateLog = string.Empty;
			HashIniUrl = string.Empty;
            DownloadHead = string.Empty;
		}
	}

    public class UpdateDetailPhp
    {
        public string app_ver;
        public int inner_ver;
        public bool can_ignore;
        public bool force_update;
        public string url_updatelog;
        public string url_download;
        public string md5;
        public string url_navigate;
        public string file_index_download_url;
        public string file_index_md5;
        public int should_notify;

        /// <summary>
        /// True only when both the file index URL and its MD5 are non-empty.
        /// </summary>
        public bool incremental_update
        {
            get
            {
                return !string.IsNullOrEmpty(file_index_download_url) && !string.IsNullOrEmpty(file_index_md5);
            }
        }

        public UpdateDetailPhp()
        {
            app_ver = string.Empty;
            url_updatelog = string.Empty;
            url_download = string.Empty;
            md5 = string.Empty;
            url_navigate = string.Empty;
            file_index_download_url = string.Empty;
            file_index_md5 = string.Empty;
            // Starts at -1 rather than the default 0.
            should_notify = -1;
        }
    }
}
