// Stand-in for the program's wrapper around the ffmpeg converter (an outside program): it runs
// the ffmpeg executable found on the PATH and reports start, progress and end. See README, stubs.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Text.RegularExpressions;

namespace quameVik.CoreFoundation
{
    public class FFmpeg
    {
        private static readonly object InstanceLock = new object();
        private static FFmpeg instance;
        private Process mProcess;

        public event EventHandler<ConvertProgressArgs> DataReceived;
        public event EventHandler<ConvertProgressArgs> CommandEvent;
        public event EventHandler<ConvertProgressArgs> CommandEnd;

        public static FFmpeg Handle()
        {
            lock (InstanceLock)
            {
                if (instance == null) instance = new FFmpeg();
                return instance;
            }
        }

        /// <summary>
        /// Length of the input in milliseconds, for the progress percentage; 0 when unknown.
        /// </summary>
        public double Duration { get; set; }

        /// <summary>
        /// Converts the input. The arguments are option groups in braces, e.g.
        /// "{-}\r\n&lt;input&gt; {-y} {-acodec aac}"; "{-}" stands for the input, and options before it
        /// apply to the input (e.g. "{-framerate 5} {-}\r\n&lt;input&gt; ..."). The output goes
        /// beside the input: .m4r for a MOV container ("-f mov"), else .mp4. Runs until the
        /// converter ends; CommandEnd carries the output path, or none when the run failed.
        /// </summary>
        public void ConvertFile2(string arguments, string inputPath)
        {
            List<string> options = new List<string>(), inputOptions = new List<string>();
            foreach (Match m in Regex.Matches(arguments ?? "", "\\{(.*?)\\}"))
            {
                string option = m.Groups[1].Value.Trim();
                if (option == "-") { inputOptions = options; options = new List<string>(); }
                else if (option.Length > 0) options.Add(option);
            }
            string joined = string.Join(" ", options.ToArray());
            string outputPath = Path.ChangeExtension(inputPath, joined.Contains("-f mov") ? ".m4r" : ".mp4");
            string commandLine = string.Format("{3} -i \"{0}\" {1} \"{2}\"", inputPath, joined, outputPath, string.Join(" ", inputOptions.ToArray()));

            ProcessStartInfo info = new ProcessStartInfo(MediaReader.ConverterProgram, commandLine);
            info.UseShellExecute = false;
            info.CreateNoWindow = true;
            info.RedirectStandardError = true;
            info.RedirectStandardOutput = true;
            RaiseEvent(CommandEvent, new ConvertProgressArgs(inputPath, ConvertMediaType.Video));
            int exitCode;
            using (Process process = Process.Start(info))
            {
                this.mProcess = process;
                process.OutputDataReceived += (s, e) => { };
                process.BeginOutputReadLine();
                string line;
                while ((line = process.StandardError.ReadLine()) != null)
                {
                    Match time = Regex.Match(line, "time=\\s*(\\d+):(\\d{2}):(\\d{2}(?:\\.\\d+)?)");
                    if (!time.Success) continue;
                    double ms = (int.Parse(time.Groups[1].Value) * 3600 + int.Parse(time.Groups[2].Value) * 60
                        + double.Parse(time.Groups[3].Value, CultureInfo.InvariantCulture)) * 1000;
                    ConvertProgressArgs args = new ConvertProgressArgs(inputPath, ConvertMediaType.Video);
                    args.ProgressValue = this.Duration > 0 ? (int)Math.Min(100, ms * 100 / this.Duration) : 0;
                    RaiseEvent(DataReceived, args);
                }
                process.WaitForExit();
                exitCode = process.ExitCode;
                this.mProcess = null;
            }
            RaiseEvent(CommandEnd, new ConvertProgressArgs(exitCode == 0 ? outputPath : null, ConvertMediaType.Video));
        }

        /// <summary>
        /// Stops a running conversion.
        /// </summary>
        public void KillConverter()
        {
            Process process = this.mProcess;
            if (process != null && !process.HasExited)
            {
                process.Kill();
            }
        }

        private void RaiseEvent(EventHandler<ConvertProgressArgs> handler, ConvertProgressArgs args)
        {
            if (handler != null) handler(this, args);
        }
    }
}
