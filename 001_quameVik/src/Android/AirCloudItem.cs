using System.Runtime.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// Describes one file stored in the cloud, built from a JSON object plus its file type.
    /// </summary>
    public class AirCloudItem
    {
        public string FilePath { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }
        /// <summary>The file name of FilePath.</summary>
        public string name { get { return System.IO.Path.GetFileName(FilePath ?? string.Empty); } }

        public string OriginPath { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public long Size { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        /// <summary>
        /// Stored as a long number rather than a DateTime, so the unit comes from whoever fills it.
        /// </summary>
        public long ModifiedTime { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public string MD5 { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public string RootDir { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        public AirFileType FileType { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        /// <summary>
        /// As shown, the constructor reads nothing from the JSON, so every property keeps its
        /// default.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public AirCloudItem(JsonObject joJson, AirFileType fileType)
        {
        }

        /// <summary>
        /// Declared without override, so it hides rather than replaces Object.ToString; a call
        /// through an object reference skips it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string ToString() => default(string);
    }
}
