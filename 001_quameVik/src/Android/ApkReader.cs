/*
 * Offers static entry points that read the package information of an APK file on the PC into a
 * FileSharingPackageInfo, through several GetPackageInfo overloads and related readers, plus a
 * resource-path helper and an enum of drawable density folders. As shown, each of these methods
 * returns null and sets any out parameter to null, so every caller must handle a null result. A
 * private string-to-string table is built once, when the type is initialized.
 */
namespace quameVik.Android
{
    using quameVik.CoreFoundation;
    using LTZSVJ4QTjhWq3AFCEL;
    using pfHZ494iXyyIhhZmSlP;
    using System.Collections.Generic;
    using System.Runtime.CompilerServices;

    public sealed class ApkReader
    {
        /// <summary>
        /// This is filled only in the static constructor, and no method shown changes it
        /// afterwards.
        /// </summary>
        private static Dictionary<string, string> lookupTable;

        [MethodImpl(MethodImplOptions.NoInlining)]
        static ApkReader()
        {
            // These two external calls run before the table is built, and they keep that order on
            // every type initialization.
            OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
            wFFkC04D8dqn0tH6c8N.kuPPD2EzO9ZUC();
            lookupTable = new Dictionary<string, string>();
            // Dictionary.Add throws ArgumentException on a duplicate key. So every key id used
            // below must yield a distinct string, or type initialization fails and later use of
            // ApkReader throws TypeInitializationException.
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14294), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(84452));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14300), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(84442));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14306), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367620));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14312), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(53750));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14318), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(53730));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14324), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367630));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14330), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367644));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14336), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(53790));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14342), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(53800));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14348), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367654));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14356), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(170568));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14364), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367668));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14372), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367678));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14380), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367688));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14388), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367698));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14396), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367712));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14404), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367722));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14412), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367732));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(14420), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367742));
            lookupTable.Add(OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(1358), OsZlqL4LDVeLSrXGU6R.TF6OIHeboFd(367752));
        }

        /// <summary>
        /// This returns null for any input, including null, so callers cannot use the result as a
        /// path.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static string TrimResourcePath(string a)
        {
            return null;
        }

        /// <summary>
        /// Whatever path and readNew flag are passed, the result is null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static FileSharingPackageInfo ReadPackageInfo(string fileOnPC, bool readNew) => 
            null;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static FileSharingPackageInfo GetPackageInfo(string fileOnPC) => 
            null;

        /// <summary>
        /// C# requires the out parameter to be assigned on every path, so it is set to null before
        /// the null result is returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static FileSharingPackageInfo ParsePackageInfo(string a, out string b)
        {
            b = null;
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static FileSharingPackageInfo GetPackageInfo(string fileOnPC, bool readNew) => 
            null;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static FileSharingPackageInfo AaptPackageInfor(string apkName) => 
            null;

        /// <summary>
        /// Both the returned package info and the cache path in strDaemonCachePath are null,
        /// whatever the daemon flag is.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static FileSharingPackageInfo GetPackageInfo(string fileOnPC, bool readNew, bool bIsDaemon, out string strDaemonCachePath)
        {
            strDaemonCachePath = null;
            return null;
        }

        /// <summary>
        /// The members are numbered from 1 to 8 with no gaps. As a result,
        /// default(AndroidResolutionEnmu), which is 0, matches no named member, and any check on a
        /// value should treat 0 as unset.
        /// </summary>
        public enum AndroidResolutionEnmu
        {
            drawable = 1,
            drawable_ldpi = 2,
            drawable_mdpi = 3,
            drawable_nodpi = 4,
            drawable_hdpi = 5,
            drawable_xhdpi = 6,
            drawable_xxhdpi = 7,
            drawable_xxxhdpi = 8
        }
    }
}
