/*
 * Holds the metadata of one Android package (package name, label, icon path, main activity,
 * activity list, SDK version, version code and version name) in private fields behind plain
 * get/set method pairs. Callers fill it through the setters in any order, and ToString then joins
 * the fields into one diagnostic line. No setter validates or copies its argument.
 */
namespace quameVik.Android
{
    using Microsoft.VisualBasic.CompilerServices;
    using pfHZ494iXyyIhhZmSlP;
    using System;
    using System.Collections.Generic;
    using System.Runtime.CompilerServices;

    internal sealed class ApkInfo
    {
        private string packageName;
        private string label;
        /// <summary>
        /// The list reference is stored and returned exactly as given, so a change made through the
        /// caller's reference is also seen here. It stays null until SetActivities is called.
        /// </summary>
        private List<string> activities;
        private string iconPath;
        private string mainActivity;
        private string sdkVersion;
        private string versionCode;
        private string versionName;

        /// <summary>
        /// The runtime runs this once, before the first use of any member of the class, and it only
        /// forwards to an external initializer.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static ApkInfo()
        {
            OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetVersionCode()
        {
            return this.versionCode;
        }

        /// <summary>
        /// The setters accept null and overwrite the previous value without any check, and the same
        /// holds for every setter below.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetVersionCode(string a)
        {
            this.versionCode = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetVersionName()
        {
            return this.versionName;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetVersionName(string a)
        {
            this.versionName = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public List<string> GetActivities()
        {
            return this.activities;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetActivities(List<string> a)
        {
            this.activities = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetPackageName()
        {
            return this.packageName;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetPackageName(string a)
        {
            this.packageName = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetLabel()
        {
            return this.label;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetLabel(string a)
        {
            this.label = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetIconPath()
        {
            return this.iconPath;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetIconPath(string a)
        {
            this.iconPath = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetMainActivity()
        {
            return this.mainActivity;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetMainActivity(string a)
        {
            this.mainActivity = a;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetSdkVersion()
        {
            return this.sdkVersion;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetSdkVersion(string a)
        {
            this.sdkVersion = a;
        }

        /// <summary>
        /// The pieces are built as a fifteen-element array and joined with string.Concat, which
        /// turns null string fields into empty text. The activities count is read directly, so
        /// SetActivities must be called with a non-null list first, or a NullReferenceException is
        /// thrown. For example, package "a.b", label "L", versionCode "3", versionName "1.0" and
        /// two activities give text that starts "ApkInfor a.b LversionCode[3] versionName[1.0]
        /// Activitys[2]". No space is placed between the label and the next bracket.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            string[] values = new string[] { "ApkInfor ", this.packageName, " ", this.label, "versionCode[", this.GetVersionCode(), "] versionName[", this.GetVersionName(), "] Activitys[", Conversions.ToString(this.activities.Count), "]\tversionCode[", this.sdkVersion, "] Receivers[", Conversions.ToString(this.activities.Count), "]" };
            return string.Concat(values);
        }
    }
}
