namespace quameVik.CoreFoundation
{
    /// <summary>File extensions (lower case, without the dot) that decide how a file on the phone is shown and opened.</summary>
    public static class AirExtType
    {
        public const string AAC = "aac";
        public const string ACE = "ace";
        public const string ALAC = "alac";
        public const string AMR = "amr";
        public const string APK = "apk";
        public const string ARJ = "arj";
        public const string AVI = "avi";
        public const string BMP = "bmp";
        public const string BZ2 = "bz2";
        public const string CAB = "cab";
        public const string CAF = "caf";
        public const string DCF = "dcf";
        public const string DOC = "doc";
        public const string DOCX = "docx";
        public const string FLAC = "flac";
        public const string FLV = "flv";
        public const string GZ = "gz";
        public const string ICO = "ico";
        public const string IPA = "ipa";
        public const string JAR = "jar";
        public const string JPEG = "jpeg";
        public const string JPG = "jpg";
        public const string M4A = "m4a";
        public const string M4V = "m4v";
        public const string MKV = "mkv";
        public const string MOV = "mov";
        public const string MP3 = "mp3";
        public const string MP4 = "mp4";
        public const string NOMEDIA = "nomedia";
        public const string OBB = "obb";
        public const string OGA = "oga";
        public const string OGG = "ogg";
        public const string OGV = "ogv";
        public const string PCM = "pcm";
        public const string PDF = "pdf";
        public const string PNG = "png";
        public const string PPT = "ppt";
        public const string PPTX = "pptx";
        public const string RAR = "rar";
        public const string SIS = "sis";
        public const string TAR = "tar";
        public const string TGZ = "tgz";
        public const string TXT = "txt";
        public const string WAV = "wav";
        public const string WMA = "wma";
        public const string WMV = "wmv";
        public const string XLS = "xls";
        public const string XLSX = "xlsx";
        public const string XZ = "xz";
        public const string ZIP = "zip";
    }
}
