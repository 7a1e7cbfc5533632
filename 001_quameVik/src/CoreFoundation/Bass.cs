// Stand-in for the program's helper over the native BASS audio library (its MP3 encoder), which
// no registry serves: the encoding is handed on to the ffmpeg converter. See README, stubs.

namespace quameVik.CoreFoundation
{
    public static class Bass
    {
        /// <summary>
        /// Encodes the input's audio to an MP3 file (LAME encoder) at the output path.
        /// </summary>
        public static void ExportMp3(string inputPath, string outputPath)
        {
            new MediaReader(string.Format("-i \"{0}\" -vn -acodec libmp3lame -y \"{1}\"", inputPath, outputPath)).Read();
        }
    }
}
