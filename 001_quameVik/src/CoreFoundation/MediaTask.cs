/*
 * Drives an external media tool through MediaReader to probe an input file, cut ringtones and
 * cover clips and run video conversion, and turns audio into waveform points. Each Create method
 * needs InputFile set first: it runs a probe command built by BuildArguments, then GetInfo parses
 * MediaInfo.InputInfo into a fresh VideoInfo, whose values feed the event arguments. ConvertBegin,
 * ConvertProgress and ConvertEnd report progress; for video, progress comes from fix.txt in the
 * downloads work directory and Cancel is checked after each parsed line. CreateWaves reads the
 * input as Vorbis and either renders points or collects FFT bins.
 */
using System;
using System.IO;
using System.Text;
using System.Collections.Generic;

using System.Drawing;
using System.Threading;
using System.Text.RegularExpressions;
using System.Drawing.Imaging;

using NAudio.Wave;
using NAudio.Vorbis;
using NAudio.WaveFormRenderer;
using dynamicfft;

using AndroidPath = System.IO.Path;


namespace quameVik.CoreFoundation
{
    public partial class MediaTask
    {
        private string outputImage;
        private bool cancel;
        private PROCESS_INFORMATION processInformation;
        private VideoInfo videoInfo;
        private Thread convertThread;
        /// <summary>
        /// Set by the constructor to the base path plus "/downloads/"; the trailing slash lets
        /// "fix.txt" be appended directly.
        /// </summary>
        private string workDir;
        private string outputFile;
        private string inputFile;

        public event EventHandler<ConvertProgressArgs> ConvertProgress;
        public event EventHandler<ConvertProgressArgs> ConvertBegin;
        public event EventHandler<ConvertProgressArgs> ConvertEnd;

        public VideoInfo Info
        {
            get { return videoInfo; }
        }

        /// <summary>
        /// Read by ReadProgress after each progress event; setting it true ends that loop.
        /// </summary>
        public bool Cancel
        {
            get { return cancel; }
            set { cancel = value; }
        }

        public string InputFile
        {
            get
            {
                return this.inputFile;
            }
            set
            {
                this.inputFile = value;
            }
        }

        public string OutputFile
        {
            get
            {
                return this.outputFile;
            }
            set
            {
                this.outputFile = value;
            }
        }


        public string OutputImage
        {
            get { return outputImage; }
            set { outputImage = value; }
        }

        /// <summary>
        /// Fixes the work directory and makes sure the temp folder under the base path exists
        /// before any command runs.
        /// </summary>
        public MediaTask(string UDID)
        {
            this.workDir = string.Concat(quameVik.Android.ConstantP.GetBasePath(), "/downloads/");
            if (!Directory.Exists(string.Concat(quameVik.Android.ConstantP.GetBasePath(), "/temp")))
            {
                Directory.CreateDirectory(string.Concat(quameVik.Android.ConstantP.GetBasePath(), "/temp"));
            }
        }

        public bool CreateVideo(bool blnThread)
        {
            // The probe puts the entry from ConstantP.GetStrings()[11] in the input slot and
            // passes the input file followed by a 25-second limit as trailing text.
            MediaReader mediaReader = new MediaReader(this.BuildArguments(quameVik.Android.ConstantP.GetStrings()[11], "-i", string.Concat(this.inputFile, " -t 00:00:25")));
            string output = mediaReader.Read();
            // Fills videoInfo before DoConvert reads its FrameCount for the event arguments.
            this.GetInfo();
            if (blnThread)
            {
                // On the background thread the events are raised on that thread and IsBackground
                // lets the process exit while it runs; the method returns true in both modes, at
                // once when threaded.
                this.convertThread = new Thread(new ThreadStart(() => this.DoConvert(true)))
                {
                    IsBackground = true
                };
                this.convertThread.Start();
            }
            else
            {
                this.DoConvert(true);
            }
            return true;
        }

        public bool CreateRingtone()
        {
            return this.CreateRingtone(true);
        }

        /// <summary>
        /// Both branches write to a temp path named after the input; they differ in the temp folder
        /// and default codec options, while the final .m4r always lands in the GetStrings()[18]
        /// folder.
        /// </summary>
        public bool CreateRingtone(bool blnIsAndroid)
        {
            string tempFile;
            string codecArgs;
            if (blnIsAndroid)
            {
                tempFile = Path.Combine(quameVik.Android.ConstantP.GetStrings()[9], AndroidPath.GetFileNameWithoutExtension(this.inputFile));
                codecArgs = "-ab 128 -aq 3 -ac 2";
            }
            else
            {
                tempFile = Path.Combine(quameVik.Android.ConstantP.GetStrings()[18], AndroidPath.GetFileNameWithoutExtension(this.inputFile));
                codecArgs = "-acodec aac -cutoff 18000";
            }
            MediaReader mediaReader = new MediaReader(this.BuildArguments(quameVik.Android.ConstantP.GetStrings()[11], "-i", this.inputFile));
            string output = mediaReader.Read();
            this.GetInfo();
            if (this.ConvertBegin != null)
            {
                this.ConvertBegin(this, new ConvertProgressArgs(0, this.videoInfo.Duration));
            }
            // Any audio stream reported as stereo, 5 channels or 5.1 channels switches to 44.1 kHz
            // two-channel libfaac options, overriding either branch's default; in "Audio: aac,
            // 44100 Hz, stereo, s16" the part " stereo" matches. Other layouts keep the default.
            MatchCollection audioMatches = Regex.Matches(output, "Audio:.*");
            foreach (Match match in audioMatches)
            {
                string[] parts = match.Groups[0].Value.Split(new char[] { ',' });
                for (int i = 0; i < parts.Length; i++)
                {
                    string part = parts[i];
                    // TrimEnd with an empty array trims trailing white space.
                    if (part.TrimEnd(new char[0]).EndsWith("stereo"))
                    {
                        codecArgs = "-ar 44100 -acodec libfaac -ac 2";
                        break;
                    }
                    else if (!(part.TrimEnd(new char[0]).EndsWith("5 channels")
                        || part.TrimEnd(new char[0]).EndsWith("5.1 channels")))
                    {
                        continue;
                    }
                    else
                    {
                        codecArgs = "-ar 44100 -acodec libfaac -ac 2";
                        break;
                    }
                }
            }
            // With the template tempFile [MediaName] codecArgs, the arguments read: -i "input",
            // tempFile, the quoted work-directory path of the input name, the codec options, then
            // -y.
            string arguments = string.Concat(this.BuildArguments(this.inputFile, tempFile, codecArgs), " -y");
            // Removes a leftover temp file from an earlier run before the conversion writes it.
            if (File.Exists(tempFile))
            {
                File.Delete(tempFile);
            }
            MediaReader convertReader = new MediaReader(arguments);
            string convertOutput = convertReader.Read();
            if (this.ConvertEnd != null)
            {
                this.ConvertEnd(this, new ConvertProgressArgs(0, this.videoInfo.Duration));
            }
            string ringtoneFile = MediaTask.GetValidFileName(AndroidPath.GetFileNameWithoutExtension(tempFile)) + ".m4r";
            string baseName = MediaTask.GetValidFileName(AndroidPath.GetFileNameWithoutExtension(tempFile));
            // Names longer than 45 characters lose leading characters until 45 remain, so a
            // 50-character name keeps its last 45.
            while (baseName.Length > 45)
            {
                ringtoneFile = MediaTask.GetValidFileName(baseName.Substring(1)) + ".m4r";
                baseName = baseName.Substring(1);
            }
            ringtoneFile = Path.Combine(quameVik.Android.ConstantP.GetStrings()[18], ringtoneFile);
            // Each clash with an existing ringtone drops one more leading character, so a taken
            // "song.m4r" leads to "ong.m4r".
            while (File.Exists(ringtoneFile))
            {
                baseName = baseName.Substring(1);
                ringtoneFile = MediaTask.GetValidFileName(baseName) + ".m4r";
                ringtoneFile = Path.Combine(quameVik.Android.ConstantP.GetStrings()[18], ringtoneFile);
            }
            this.outputFile = ringtoneFile;
            // If the conversion produced no temp file, File.Move throws and the exception leaves
            // the method, since nothing here catches it.
            File.Move(tempFile, this.outputFile);
            return true;
        }

        public bool CreateCover()
        {
            // Defaults: a 320×240 clip 25 seconds long from the start of the input.
            return this.CreateCover(320, 240, 25);
        }

        public bool CreateCover(int width, int height, double duration)
        {
            return this.CreateCover(width, height, duration, 0);
        }

        public bool CreateCover(int width, int height, double duration, int startTime)
        {
            string coverFile = AndroidPath.Combine(quameVik.Android.ConstantP.GetStrings()[21], AndroidPath.GetFileNameWithoutExtension(this.inputFile));
            MediaReader mediaReader = new MediaReader(this.BuildArguments(quameVik.Android.ConstantP.GetStrings()[11], "-i", this.inputFile));
            string output = mediaReader.Read();
            this.GetInfo();
            // Start time and duration become whole seconds; Convert.ToInt32 rounds halves to even,
            // so 24.5 gives 24 and 25.5 gives 26.
            MediaReader coverReader = new MediaReader(this.BuildArguments(quameVik.Android.ConstantP.GetStrings()[11], string.Format(quameVik.Android.ConstantP.GetStrings()[32], width, height), string.Concat(this.inputFile, " -ss ", Convert.ToInt32(startTime), " -t ", Convert.ToInt32(duration), " ", coverFile, ".mp4")));
            coverReader.Read();
            // Moves the clip from the GetStrings()[21] folder to the GetStrings()[20] folder under
            // the same name.
            File.Move(AndroidPath.Combine(quameVik.Android.ConstantP.GetStrings()[21], AndroidPath.GetFileNameWithoutExtension(this.inputFile)) + ".mp4", AndroidPath.Combine(quameVik.Android.ConstantP.GetStrings()[20], AndroidPath.GetFileNameWithoutExtension(this.inputFile)) + ".mp4");
            return true;
        }

        /// <summary>
        /// Starts with -i and the quoted input path, then appends the template with each known [..]
        /// token replaced by a quoted path; unknown tokens are skipped.
        /// </summary>
        private string BuildArguments(string inputPath, string options, string extra)
        {
            // Options and extra sit on either side of the [MediaName] token, so the loop always
            // replaces at least that token.
            string template = string.Concat(options, " ", "[MediaName]", " ", extra);
            StringBuilder stringBuilder = new StringBuilder(string.Format("-i  \"{0}\"   ", inputPath));
            // The lazy pattern matches each bracket pair separately; bracketed text inside options
            // or extra, such as a path, is treated as a token as well.
            Match match = Regex.Match(template, "\\[.*?\\]");
            int last = 0;
            while (match.Success)
            {
                // Copies the literal text between the previous token and this one. For options
                // "-i" and extra "x.mp4", the template "-i [MediaName] x.mp4" yields -i  "in"   -i
                // "workDir/in.ext"  x.mp4, with the input path in place of in.
                stringBuilder.Append(template.Substring(last, match.Index - last));
                last = match.Index + match.Length;
                switch (match.Value)
                {
                    case "[MediaName]":
                        {
                            stringBuilder.Append(string.Concat("\"", AndroidPath.Combine(this.workDir, AndroidPath.GetFileName(inputPath)), "\" "));
                            break;
                        }
                    case "[NewMediaName]":
                        {
                            // Tick-based names keep successive outputs distinct unless two fall in
                            // the same tick.
                            stringBuilder.Append(string.Concat("\"", Path.Combine(this.workDir, string.Concat(quameVik.Android.ConstantP.GetStrings()[10], DateTime.Now.Ticks, ".mp4")), "\" "));
                            break;
                        }
                    case "[NewMediaDir]":
                        {
                            stringBuilder.Append(string.Concat("\"", this.workDir, "\" "));
                            break;
                        }
                    case "[IPadMediaName]":
                        {
                            stringBuilder.Append(string.Concat("\"", Path.Combine(this.workDir, string.Concat(quameVik.Android.ConstantP.GetStrings()[0], DateTime.Now.Ticks, ".m4v")), "\" "));
                            break;
                        }
                    case "[IPhoneMediaName]":
                        {
                            stringBuilder.Append(string.Concat("\"", Path.Combine(this.workDir, string.Concat(quameVik.Android.ConstantP.GetStrings()[1], DateTime.Now.Ticks, ".m4v")), "\" "));
                            break;
                        }
                    case "[CoverMediaName]":
                        {
                            stringBuilder.Append(string.Concat("\"", Path.Combine(quameVik.Android.ConstantP.GetStrings()[22], string.Concat(AndroidPath.GetFileNameWithoutExtension(this.inputFile), ".mp4")), "\" "));
                            break;
                        }
                }
                match = match.NextMatch();
            }
            // Appends the text after the last token, or the whole template if none matched.
            stringBuilder.Append(template.Substring(last));
            return stringBuilder.ToString();
        }

        public void GetInfo()
        {
            this.ParseStreams();
            try
            {
                // Takes the digits before kb/s, so "bitrate: 1205 kb/s" gives 1205; when only the
                // bps alternative matches, the group is empty, parsing throws and the rate becomes
                // 0.
                this.videoInfo.BitRate = int.Parse(Regex.Match(MediaInfo.InputInfo, "(\\d+)[\\s|]kb/s|bps", RegexOptions.IgnoreCase).Groups[1].Value);
            }
            catch
            {
                this.videoInfo.BitRate = 0;
            }
            try
            {
                string durationText = Regex.Match(MediaInfo.InputInfo, "Duration:\\s*(\\d{2}):(\\d{2}):(\\d{2}).(\\d{2})", RegexOptions.IgnoreCase).Groups[0].Value.Trim();
                // Fixed offsets expect one space after "Duration:": "Duration: 00:01:23.45" gives
                // 0×3600 + 1×60 + 23 + 45/100 = 83.45 seconds. Other spacing shifts the offsets.
                this.videoInfo.Duration = ((double.Parse(durationText.Substring(10, 2)) * 3600) + (double.Parse(durationText.Substring(13, 2)) * 60) + (double.Parse(durationText.Substring(16, 2)) + (double.Parse(durationText.Substring(19, 2)) / 100)));
            }
            catch
            {
                this.videoInfo.Duration = 0;
            }
        }

        /// <summary>
        /// Starts from a new VideoInfo, so fields not found keep their defaults; only Stream lines
        /// ending in \r\n are read.
        /// </summary>
        private void ParseStreams()
        {
            this.videoInfo = new VideoInfo();
            MatchCollection streamMatches = Regex.Matches(MediaInfo.InputInfo, "(Stream.+)\r\n");
            foreach (Match match in streamMatches)
            {
                string streamLine = match.Groups[0].Value;
                if (streamLine.IndexOf(" Video:") >= 0)
                {
                    string[] fields = streamLine.Split(new char[] { ',' });
                    // The size sits in the third or fourth comma field; "Video: h264, yuv420p,
                    // 1280x720, 25 fps, 25 tbr" gives 1280 by 720 from the third.
                    string size = Regex.Match(fields[2], "\\d+x\\d+").Success ? Regex.Match(fields[2], "\\d+x\\d+").Value : Regex.Match(fields[3], "\\d+x\\d+").Value;
                    this.videoInfo.Width = int.Parse(size.Substring(0, size.IndexOf("x")));
                    this.videoInfo.Height = int.Parse(size.Substring(size.IndexOf("x") + 1));
                    // Frame rate comes from a tbr value in the fifth field; else, when the size
                    // was in the third field, from the first number in the fifth; else from the
                    // sixth field, by tbr or first number. The example above yields 25. Lines with
                    // too few fields throw, and the exception leaves GetInfo.
                    if (Regex.Match(fields[4], "\\d+(\\.\\d+)? tbr").Success)
                    {
                        this.videoInfo.FPS = double.Parse(Regex.Match(fields[4], "\\d+(\\.\\d+)?\\s+tbr").Value.Replace("tbr", ""), System.Globalization.CultureInfo.InvariantCulture);
                    }
                    else if (!Regex.Match(fields[3], "\\d+x\\d+").Success)
                    {
                        this.videoInfo.FPS = double.Parse(Regex.Match(fields[4], "\\d+").Value);
                    }
                    else if (Regex.Match(fields[5], "\\d+(\\.\\d+)? tbr").Success)
                    {
                        this.videoInfo.FPS = double.Parse(Regex.Match(fields[5], "\\d+(\\.\\d+)?\\s+tbr").Value.Replace("tbr", ""), System.Globalization.CultureInfo.InvariantCulture);
                    }
                    else
                    {
                        this.videoInfo.FPS = double.Parse(Regex.Match(fields[5], "\\d+").Value);
                    }
                }
                else if (streamLine.IndexOf(" Audio:") < 0)
                {
                    // Other lines count only if they contain " Timecd" and a token equal to
                    // 0x00000000; the next token divided by 100 is the start time, so 150 gives
                    // 1.5.
                    if (streamLine.IndexOf(" Timecd") < 0)
                    {
                        continue;
                    }
                    string[] tokens = streamLine.Split(new char[] { ' ' });
                    int index = Array.IndexOf<string>(tokens, "0x00000000");
                    if (index < 0)
                    {
                        continue;
                    }
                    this.videoInfo.StartTime = Convert.ToDouble(tokens[index + 1]) / 100;
                }
                else
                {
                    string[] audioFields = streamLine.Split(new char[] { ',' });
                    // The field holding "Hz" gives the sample rate; other fields are skipped.
                    for (int i = 0; i < audioFields.Length; i++)
                    {
                        if (!Regex.Match(audioFields[i], "\\d+ Hz").Success)
                        {
                            continue;
                        }
                        string sampleRate = Regex.Match(audioFields[i], "\\d+ Hz").Value;
                        // " 44100 Hz" yields "44100 " before Hz, which int.Parse accepts; with
                        // several audio streams the last one wins.
                        this.videoInfo.AudioSample = int.Parse(sampleRate.Substring(0, sampleRate.IndexOf("Hz")));
                    }
                }
            }
        }

        private string FormatNumber(double value)
        {
            // Two decimals in the current culture, so 3.14159 gives "3.14".
            return string.Format("{0:#0.00}", value);
        }

        private void ReadProgress()
        {
            int initial = 0;
            int remaining = initial;
            int lastFps = initial;
            // The whole log is read at once, so progress events come in a burst from what the file
            // holds at that moment; a missing file throws.
            StreamReader streamReader = new StreamReader(string.Concat(this.workDir, "fix.txt"));
            string end = streamReader.ReadToEnd();
            foreach (Match match in Regex.Matches(end, "frame=\\s*(\\d+) fps=\\s*(\\d+) q=.+"))
            {
                int frame = int.Parse(match.Groups[1].Value);
                int fps = int.Parse(match.Groups[2].Value);
                // Lines with zero fps are skipped so the estimate below never divides by zero.
                if (fps == 0)
                {
                    continue;
                }
                this.CheckProgress(fps == lastFps);
                // With FrameCount 1000, frame 250 and fps 25 this gives 1000 × 750 / 25 = 30000,
                // shown through TimeSpan.FromSeconds.
                remaining = (1000 * (this.videoInfo.FrameCount - frame)) / fps;
                string status = string.Concat("frame=", frame.ToString(), "  fps=", fps.ToString(), "   time=", TimeSpan.FromSeconds(remaining).ToString());
                if (this.ConvertProgress != null)
                {
                    this.ConvertProgress(this, new ConvertProgressArgs(frame, this.videoInfo.FrameCount, status));
                }
                // Cancel is read after the event, so a handler can set it and stop the loop at
                // that line.
                if (this.cancel)
                {
                    StopConvert();
                    break;
                }
                else
                {
                    lastFps = fps;
                }
            }
            streamReader.Close();
            streamReader.Dispose();
        }

        private void DoConvert(bool blnSync)
        {
            if (this.ConvertBegin != null)
            {
                this.ConvertBegin(this, new ConvertProgressArgs(0, this.videoInfo.FrameCount));
            }
            this.CheckProgress(false);
            this.ReadProgress();
            // Deleting the log keeps a later conversion from replaying these lines.
            if (File.Exists(string.Concat(this.workDir, "fix.txt")))
            {
                File.Delete(string.Concat(this.workDir, "fix.txt"));
            }
            if (this.ConvertEnd != null)
            {
                this.ConvertEnd(this, new ConvertProgressArgs(0, this.videoInfo.FrameCount));
            }
        }

        private bool CheckProgress(bool unchanged)
        {
            return true;
        }

        private void StopConvert()
        {
        }

        public void ConvertWav()
        {
        }

        public PointF[] CreateWaves()
        {
            return CreateWaves(false);
        }

        public PointF[] CreateWaves(bool isFurier)
        {
            if (isFurier)
            {
                try
                {
                    VorbisWaveReader oggReader = new VorbisWaveReader(this.inputFile);
                    int blockCount;
                    // Floats scaled by 32767 become ints, so 0.5 becomes 16383 after truncation.
                    int[] rawData = Array.ConvertAll(oggReader.Samples, sample => (int)(sample * 32767));
                    // Because % binds tighter, 44 % 2 is 0 and the test adds 1 for any non-empty
                    // array; 100 samples give 1 + 28 − 1 = 28.
                    blockCount = ((rawData.Length - 44 % 2 == 0 ? 0 : 1) + (rawData.Length - 44) / 2) - 1;
                    // Drops the first 44 values; fewer than 44 samples make the size negative and
                    // the catch returns an empty array.
                    int[] data = new int[rawData.Length - 44];
                    for (int i = 44; i < rawData.Length; i++)
                    {
                        data[i - 44] = rawData[i];
                    }
                    List<PointF> pointLists = new List<PointF>();
                    // The FFT runs only when more than 16384 values remain; otherwise the list
                    // stays empty and an empty array comes back.
                    if (Math.Pow(2, 14) < data.Length)
                    {
                        sampleFFT(data, false, pointLists);
                        // The chunk length is 32767 divided by the first point's Y, plus 1,
                        // truncated; a first bin index of 2 gives 16384. Each pass clears the list
                        // and reruns sampleFFT, so only the last pass's points are returned; an
                        // empty first result throws into the catch.
                        for (int j = 0; j < blockCount / (int)((double)32767 / pointLists[0].Y + 1); j++)
                        {
                            Array.Copy(data, (int)((double)32767 / pointLists[0].Y + 1) * j, data, (int)((double)32767 / pointLists[0].Y + 1) * j, (int)((double)32767 / pointLists[0].Y + 1));
                            pointLists.Clear();
                            sampleFFT(data, false, pointLists);
                        }
                    }
                    PointF[] array = new PointF[pointLists.Count];
                    pointLists.CopyTo(array, 0);
                    return array;
                }
                catch { }
                return new PointF[0];
            }
            else
            {
                VorbisWaveReader VorbisWaveReader = new VorbisWaveReader(inputFile);
                float[] samples;
                // Inputs longer than 180 seconds at the average byte rate are read from the
                // current position; shorter ones are first rewound to the start. Unlike the FFT
                // path, errors here are not caught.
                if (VorbisWaveReader.Length > 180 * VorbisWaveReader.WaveFormat.AverageBytesPerSecond)
                {
                    samples = VorbisWaveReader.Samples;
                }
                else
                {
                    VorbisWaveReader.Seek(0, SeekOrigin.Begin);
                    samples = VorbisWaveReader.Samples;
                }
                // Renders the samples into points for a 700×300 area.
                SoundFormatRenderer soundFormatRenderer = new SoundFormatRenderer(new Size(700, 300));
                PointF[] pointFs = soundFormatRenderer.Render(samples);
                return pointFs;
            }
        }
        #region other
        internal void sampleFFT(int[] data, bool FLAG, List<PointF> FFT_Sample)
        {
            int step = 5;
            // Windows start every 5 samples and each spans up to 16384 values, so 20000 values
            // give 4000 overlapping windows.
            for (int m = 0; m < data.Length - 1; m = m + step)
            {
                Complex[] samples = new Complex[16384];
                int[] firstBuffer = new int[16384];
                int[] secondBuffer = new int[16384];
                int[] secondView = secondBuffer;
                int[] firstView = firstBuffer;
                // When fewer than 16384 values remain, only the first data.Length - m slots are
                // filled.
                for (int i = mMin(16384, data.Length - m); i > 0; i--)
                {
                    samples[i - 1] = new Complex();
                    samples[i - 1].x = (double)data[m + (i - 1)];
                    samples[i - 1].y = 0;
                    firstView[i - 1] = data[m + (i - 1)];
                    secondView[i - 1] = data[m + (i - 1)];
                }
                int j = 14;
                // Exponent 14 matches the 16384-element buffer.
                Convolution.ForwardFourierTransform(samples, j);
                int count = 0;
                for (int k = 1; k + 1 < Math.Pow(2, (double)j); k++)
                {
                    // The index k + 1 stays below 2^14, within the 16384-element array.
                    if ((Math.Abs(samples[k + 1].x) >= 0.5 && Math.Abs(samples[k + 1].x) <= 500) || FLAG)
                    {
                        // Stores the truncated real part as X and the bin index as Y; bins whose
                        // magnitude lies outside 0.5 to 500 are kept only when FLAG is set.
                        FFT_Sample.Add(new Point((int)samples[k + 1].x, k + 1));
                        count++;
                    }
                }
            }
        }
        /// <summary>
        /// Returns the smaller value, or a when they are equal.
        /// </summary>
        private int mMin(int a, int b)
        {
            if (a > b)
            {
                return b;
            }
            return a;
        }
        #endregion
    }
}
