using System.IO;

namespace quameVik.Android
{
    /// <summary>What this PC offers to the common features.</summary>
    public class CommonProvider
    {
        private static readonly CommonProvider s_Current = new CommonProvider();

        public static CommonProvider Current
        {
            get { return s_Current; }
        }

        /// <summary>Transcription needs its output folder.</summary>
        public bool CanTranscribe()
        {
            string folder = AirSetting.TranscribeFolder;
            return !string.IsNullOrEmpty(folder) && Directory.Exists(folder);
        }
    }
}
