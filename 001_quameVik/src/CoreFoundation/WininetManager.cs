using System;
using System.Diagnostics;
using System.IO;
using System.Security.Cryptography;
using Microsoft.Win32;
using RuntimeBootstrap;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Chooses the user-agent and login type once per process from the installed client's product
    /// version.
    /// </summary>
    public sealed class WininetManager
    {
        private static string userAgent;

        private static iTunesLoginType loginType;

        static WininetManager()
        {
            userAgent = string.Empty;
            loginType = iTunesLoginType.iTunes11_0_0;

            // This version is used when the client file is missing.
            Version iTunesVersion = new Version(Bootstrap.TF6OIHeboFd(183534));
            string iTunesPath = string.Concat(Common.GetiTunesInstallPath(), Bootstrap.TF6OIHeboFd(45724));
            if (File.Exists(iTunesPath))
            {
                // A ProductVersion that Version cannot parse throws here and fails the type
                // initializer, so every later access also throws.
                iTunesVersion = new Version(FileVersionInfo.GetVersionInfo(iTunesPath).ProductVersion);
            }

            // Bounds are checked in order and the first match returns, so each branch only sees
            // versions that passed the checks above. Reordering changes the mapping.
            if (iTunesVersion < new Version(Bootstrap.TF6OIHeboFd(183554)))
            {
                userAgent = Bootstrap.TF6OIHeboFd(183574);
                loginType = iTunesLoginType.iTunes10_6_3;
                return;
            }
            if (iTunesVersion < new Version(Bootstrap.TF6OIHeboFd(183792)))
            {
                userAgent = Bootstrap.TF6OIHeboFd(183812);
                loginType = iTunesLoginType.iTunes11_0_0;
                return;
            }
            // Smaller versions returned above, so this matches only that exact version.
            if (iTunesVersion <= new Version(Bootstrap.TF6OIHeboFd(183792)))
            {
                userAgent = Bootstrap.TF6OIHeboFd(184030);
                loginType = iTunesLoginType.iTunes11_1_3_8;
                return;
            }
            if (iTunesVersion == new Version(Bootstrap.TF6OIHeboFd(184248)))
            {
                userAgent = Bootstrap.TF6OIHeboFd(184272);
                loginType = iTunesLoginType.iTunes11_1_5_5;
                return;
            }
            if (iTunesVersion == new Version(Bootstrap.TF6OIHeboFd(184492)))
            {
                userAgent = Bootstrap.TF6OIHeboFd(184514);
                loginType = iTunesLoginType.iTunes11_2;
                return;
            }
            // Versions that matched none of the exact checks above and are below this bound land
            // here.
            if (iTunesVersion < new Version(Bootstrap.TF6OIHeboFd(184736)))
            {
                userAgent = Bootstrap.TF6OIHeboFd(184756);
                loginType = iTunesLoginType.iTunes12;
                return;
            }
            // Everything at or above the last bound.
            userAgent = Bootstrap.TF6OIHeboFd(184992);
            loginType = iTunesLoginType.iTunes12_1;
        }

        public static iTunesLoginType LoginType
        {
            get
            {
                return loginType;
            }
        }

        public static string UserAgent
        {
            get
            {
                return userAgent;
            }
        }
    }
}
