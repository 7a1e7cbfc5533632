using System.Diagnostics;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Runs the media converter (the ffmpeg program) once with the given arguments and gives back
    /// what it printed; its report of the input is kept as MediaInfo.InputInfo.
    /// </summary>
    public class MediaReader
    {
        internal const string ConverterProgram = "ffmpeg";

        private readonly string mArguments;

        public MediaReader(string arguments)
        {
            this.mArguments = arguments;
        }

        /// <summary>
        /// Waits for the converter to finish; returns its output (ffmpeg reports on stderr).
        /// </summary>
        public string Read()
        {
            ProcessStartInfo info = new ProcessStartInfo(ConverterProgram, this.mArguments);
            info.UseShellExecute = false;
            info.CreateNoWindow = true;
            info.RedirectStandardOutput = true;
            info.RedirectStandardError = true;
            using (Process process = Process.Start(info))
            {
                var stdout = process.StandardOutput.ReadToEndAsync();
                string output = process.StandardError.ReadToEnd();
                process.WaitForExit();
                output = stdout.Result + output;
                MediaInfo.InputInfo = output;
                return output;
            }
        }
    }
}
