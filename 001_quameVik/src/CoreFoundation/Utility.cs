/*
 * Static helpers for a Windows Forms program: loading and calling classes late-bound from assembly
 * files, hosting forms inside panels, waits that keep the UI responsive, reading images and
 * plist-style XML, formatting sizes and durations, parsing versions and URL query values,
 * detecting text encodings from byte order marks, deleting files without raising errors, trimming
 * strings, building thumbnails and converting to and from Base64. Most methods stand alone.
 * ShowForm builds on LoadClass. The path overloads of the encoding checks open the file, hand the
 * stream to the stream overload and close it. The stream overloads rewind to the first byte before
 * they return.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Web;
using System.Windows.Forms;
using System.Xml;
using quameVik;
using quameVik.CoreTag;
using quameVik.Device;
using Microsoft.VisualBasic.CompilerServices;

namespace quameVik.CoreFoundation
{
    public partial class Utility
    {
        // Types
        public enum SoftInstallType
        {
            // Fields
            In_91 = 2,
            /// <summary>
            /// Each member has its own value, and Unknow is 0, so a field of this type that was
            /// never set reads as Unknow.
            /// </summary>
            In_360 = 0x3e8,
            In_iTools = 10,
            In_KuaiYong = 0x2710,
            In_PP = 100,
            No_360 = 0x7d0,
            No_91 = 1,
            No_iTools = 20,
            No_KuaiYong = 0x4e20,
            No_PP = 200,
            Un_360 = 0xbb8,
            Un_91 = 3,
            Un_iTools = 30,
            Un_KuaiYong = 0x7530,
            Un_PP = 300,
            Unknow = 0
        }

        /// <summary>
        /// tbCallByName reads this. Get selects a property read, Let and Set both select a property
        /// write, and Method or any other value selects a method call.
        /// </summary>
        public enum enmCallType
        {
            // Fields
            Get = 2,
            Let = 4,
            Method = 1,
            Set = 8
        }

        private static object _MyInstance;
        private static string _KeyValue;

        /// <summary>
        /// The caller passes a MEMORY_INFO by reference, and the Win32 call fills it in place.
        /// </summary>
        [DllImport("kernel32", EntryPoint = "GlobalMemoryStatus", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern void GlobalMemoryStatus(ref MEMORY_INFO memoryInfo);

        [MethodImpl(MethodImplOptions.NoInlining)]
        static Utility()
        {
            // Both static fields are set here, before any static member of Utility is first used.
            _MyInstance = new object();
            _KeyValue = null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static object LoadClass(string dllfile, string ClassName, params object[] args)
        {
            Type type;
            // Assembly.LoadFile needs the full path of the assembly. If ClassName is not in it,
            // GetType returns null and Activator.CreateInstance throws ArgumentNullException.
            type = System.Reflection.Assembly.LoadFile(dllfile).GetType(ClassName);
            // args chooses which public instance constructor runs. With no args, the type needs a
            // public constructor that takes no parameters.
            return Activator.CreateInstance(type, BindingFlags.CreateInstance | BindingFlags.Instance | BindingFlags.Public, null, args, null);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static object tbCallByName(object ObjectRef, string ProcName, Utility.enmCallType UserCallType, params object[] args)
        {
            BindingFlags flags;
            // The member name is matched case-sensitively because IgnoreCase is not in the flags.
            // Public instance members that the type inherits are found as well.
            switch (UserCallType)
            {
                case enmCallType.Get:
                    flags = BindingFlags.GetProperty;
                    break;
                case enmCallType.Let:
                case enmCallType.Set:
                    flags = BindingFlags.SetProperty;
                    break;
                default:
                    flags = BindingFlags.InvokeMethod;
                    break;
            }
            return ObjectRef.GetType().InvokeMember(ProcName, flags | BindingFlags.FlattenHierarchy | BindingFlags.Instance | BindingFlags.Public, null, ObjectRef, args);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void AddForm2Panel(object subform, Control panel)
        {
            AddForm2Panel(subform, panel, false);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void AddForm2Panel(object subform, Control panel, bool showImmediately)
        {
            // Anything that is not a Control is ignored, and the panel is left as it was.
            Control control = subform as Control;
            if (control == null)
            {
                return;
            }
            panel.BackgroundImage = null;
            Form form = subform as Form;
            if (form != null)
            {
                // A Form has to stop being top-level before it can be added as a child control,
                // and Fill makes it take up the whole panel.
                form.TopLevel = false;
                form.Dock = DockStyle.Fill;
            }
            if (panel.Controls.Count != 0)
            {
                // Earlier children are removed so that the panel holds only the new subform.
                panel.Controls.Clear();
            }
            panel.Controls.Add(control);
            if (showImmediately)
            {
                control.Show();
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void WaitSeconds(double timer)
        {
            DateTime start = DateTime.Now;
            // A timer of zero or less returns at once. The check runs once per 150 ms sleep, so
            // waiting 1 second takes about seven passes (1050 ms).
            while (DateTime.Now.Subtract(start).TotalSeconds < timer)
            {
                Thread.Sleep(150);
                // DoEvents keeps the window painting and taking input during the wait, so event
                // handlers may run before this method returns.
                System.Windows.Forms.Application.DoEvents();
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Image GetImageFormFile(string imgFile)
        {
            return GetImageFormFile(imgFile, false);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static Image GetImageFormFile(string imgFile, bool blnDisposeMemoryStream)
        {
            byte[] buffer;
            try
            {
                // ReadWrite sharing lets the file be read while another process has it open for
                // writing.
                using (System.IO.FileStream fs = new FileStream(imgFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                {
                    buffer = new byte[(long)fs.Length + 1L];
                    fs.Read(buffer, 0, Conversions.ToInteger(buffer.Length));
                    System.IO.MemoryStream ms = new MemoryStream(buffer);

                    Image img;
                    // The image is decoded from memory, so the file is closed when this method
                    // returns. GDI+ needs the source stream for the life of the image, which is
                    // why disposing it is left to the caller's choice.
                    img = Image.FromStream(ms);
                    if (blnDisposeMemoryStream)
                    {
                        ms.Dispose();
                    }
                    return img;
                }
            }
            catch (Exception ex)
            {
                // Any failure to open or decode the file is logged, and the method then returns
                // ImageSize.InvalidImage instead of throwing.
                Utility.LogException("", "Utility, GetImageFormFile()");
            }
            return ImageSize.InvalidImage;
        }

        public static string SearchXmlByKey(string xmlText, string xmlKey)
        {
            XmlDocument document;
            if (xmlText == null || xmlText == "")
            {
                return "";
            }
            document = new XmlDocument();
            // With no resolver, and the DTD ignored on the reader, loading never fetches external
            // entities or DTDs.
            document.XmlResolver = null;
            using (StringReader stringReader = new StringReader(xmlText))
            using (XmlTextReader reader = new XmlTextReader(stringReader))
            {
                reader.DtdProcessing = DtdProcessing.Ignore;
                reader.XmlResolver = null;
                // Malformed XML throws here; nothing in this method catches it.
                document.Load(reader);
            }
            // Only "dict" elements directly under the root are searched, and the element name is
            // matched case-insensitively. A key is found by its text, ignoring case, and the node
            // that follows it is taken as the value. The first match that has such a following
            // node wins.
            foreach (XmlNode node in document.DocumentElement.ChildNodes)
            {
                if (node.Name.ToLower() != "dict")
                {
                    continue;
                }
                foreach (XmlNode node2 in node.ChildNodes)
                {
                    if (node2.InnerText.ToLower() == xmlKey.ToLower())
                    {
                        XmlNode valueNode = node2.NextSibling;
                        if (valueNode != null)
                        {
                            // A boolean is the empty element <true/> or <false/>, so its name is
                            // its value.
                            return valueNode.Name == "true" || valueNode.Name == "false" ? valueNode.Name : valueNode.InnerText;
                        }
                    }
                }
            }
            return "";
        }

        /// <summary>
        /// A missing key makes SearchXmlByKey return "", and that gives false.
        /// </summary>
        public static bool SearchXmlByKeyAsBoolean(string strPlist, string strKey)
        {
            // This is true only when the value is exactly "true". The comparison is case-sensitive
            // because ignoreCase is false.
            if (Operators.CompareString(SearchXmlByKey(strPlist, strKey), "true", false) == 0)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// 格式化文件大小[格式如下：1023B(小于1024)]
        /// </summary>
        public static string FormatFileSize(long filesize)
        {
            // Values are scaled by powers of 1024 and rounded to one decimal. For example, 1023
            // gives "1023B", 1536 gives "1.5K" and 5000000 gives "4.8M". The number is printed
            // with the current culture's decimal separator.
            string text1 = filesize + "B";
            if (filesize >= 1024L)
            {
                if (filesize / 1048576.0 < 1.0)
                {
                    text1 = Math.Round(filesize / 1024.0, 1) + "K";
                }
                else if (filesize / 1073741824.0 < 1.0)
                {
                    text1 = Math.Round(filesize / 1048576.0, 1) + "M";
                }
                else
                {
                    text1 = Math.Round(filesize / 1073741824.0, 1) + "G";
                }
            }
            return text1;
        }

        /// <summary>
        /// 格式化时长[格式如下：HH:mm:ss ]
        /// </summary>
        public static string FormatDuration(long timeSeconds)
        {
            // The value is cast to int and then formatted by the int overload.
            return FormatDuration((int)timeSeconds);
        }

        public static string FormatDuration(int timeSeconds)
        {
            string text;
            int num;
            int num2;

            text = "";
            // Under a minute only seconds are shown, so 45 gives "00:45". Under an hour the result
            // is minutes and seconds, so 125 gives "02:05". Otherwise hours are added, so 3725
            // gives minutes 62 and seconds 5, then "01:02:05".
            if (timeSeconds / 60 < 1)
            {
                text = "00:" + timeSeconds.ToString().PadLeft(2, '0');
            }
            else
            {
                num = timeSeconds / 60;
                num2 = (timeSeconds - (num * 60));
                if (num / 60 < 1)
                {
                    text = num.ToString().PadLeft(2, '0') + ":" + num2.ToString().PadLeft(2, '0');
                }
                else
                {
                    text = (num / 60).ToString().PadLeft(2, '0') + ":" + (num % 60).ToString().PadLeft(2, '0') + ":" + num2.ToString().PadLeft(2, '0');
                }
            }
            return text;
        }

        public static Version CreateVersion(string strVersion)
        {
            string text1;
            if (strVersion == null || strVersion == "" || strVersion == "-")
            {
                return new Version();
            }
            // Anything after the first hyphen is dropped. Dots are then counted and ".0" is
            // appended until there are at least two, so "1.2-beta" becomes "1.2.0" and "3" becomes
            // "3.0.0". Text that is not numeric makes the Version constructor throw
            // FormatException.
            text1 = strVersion.Split('-')[0].Trim();
            while (text1.Split('.').Length - 1 < 2)
            {
                text1 = text1 + ".0";
            }
            return new Version(text1);
        }

        public static bool SafeCompareStrings(string string1, string string2, bool ignoreCase)
        {
            // The VB comparison treats null and "" as equal and never throws on null.
            return (Operators.CompareString(string1, string2, ignoreCase) == 0);
        }

        /// <summary>
        /// 替换win文件名中的非法字符
        /// </summary>
        public static string ReplaceWinIllegalName(string strName)
        {
            // Each listed character is swapped for its full-width lookalike, so the name reads the
            // same but is accepted by Windows.
            return strName.Replace("<", "＜").Replace(">", "＞").Replace("/", "／").Replace(@"\", "＼").Replace("|", "｜").Replace("/", "／").Replace('"', '”').Replace('"', '“');
        }

        /// <summary>
        /// 替换win文件名中的非法字符
        /// </summary>
        public static string ReplaceWinIllegalNameWithoutPath(string strName)
        {
            // The backslash is not replaced here, so directory separators in the value are kept.
            return strName.Replace("<", "＜").Replace(">", "＞").Replace("/", "／").Replace("|", "｜").Replace("/", "／").Replace('"', '”').Replace('"', '“');
        }

        public static string ReplaceWinIllegalPath(string strPath)
        {
            // Only the angle brackets are replaced, so every separator and other character in the
            // path is kept.
            return strPath.Replace("<", "＜").Replace(">", "＞");
        }

        /// <summary>
        /// 从URL中查找字符串
        /// </summary>
        public static string GetParamValueFromQuery(string key, string url)
        {
            return GetParamValueFromQuery(key, url, "&", true, true);
        }

        /// <summary>
        /// 从URL中查找字符串
        /// </summary>
        public static string GetParamValueFromQuery(string key, string url, string strSeparator)
        {
            return GetParamValueFromQuery(key, url, strSeparator, true, true);
        }

        /// <summary>
        /// 从URL中查找字符串
        /// </summary>
        public static string GetParamValueFromQuery(string key, string url, string strSeparator, bool isDecode)
        {
            return GetParamValueFromQuery(key, url, strSeparator, isDecode, true);
        }

        /// <summary>
        /// 从URL中查找字符串
        /// </summary>
        public static string GetParamValueFromQuery(string key, string url, string strSeparator, bool isDecode, bool isToEnd)
        {
            if (key == null || key == "" || url == null || url == "")
            {
                return "";
            }
            string strResult = "";
            // The search uses the first ordinal occurrence of "key=" that starts a parameter. If it
            // is absent, the result is "".
            int pos = url.IndexOf(key + "=", StringComparison.Ordinal);
            // A match is accepted only at the start of the URL or right after '?', '&' or the
            // separator. For example, with key "id" in "?uid=3&id=7", the hit inside "uid" is
            // skipped and the search resumes one character later, where it finds "id=7".
            while (pos > 0 && url[pos - 1] != '?' && url[pos - 1] != '&' && !(strSeparator != null && strSeparator != "" && url.Substring(0, pos).EndsWith(strSeparator, StringComparison.Ordinal)))
            {
                pos = url.IndexOf(key + "=", pos + 1, StringComparison.Ordinal);
            }
            if (pos != -1)
            {
                if (isToEnd)
                {
                    // With isToEnd, the value runs to the end of the URL and is cut at the
                    // separator below. So for "?id=5&name=Tom" with separator "&", the key "id"
                    // gives "5".
                    strResult = url.Substring(pos + key.Length + 1);
                }
                else
                {
                    // Without isToEnd, the value is cut at the next "&" whatever the separator is.
                    // A different separator is then also applied below.
                    int posEnd = url.Substring(pos).IndexOf("&", StringComparison.Ordinal);
                    if (posEnd != -1)
                    {
                        strResult = url.Substring(pos + key.Length + 1, posEnd - (key.Length + 1));
                    }
                    else
                    {
                        strResult = url.Substring(pos + key.Length + 1);
                    }
                }
                //去除值后面的任何字符
                if (strSeparator != null && strSeparator != "" && strResult.Contains(strSeparator))
                {
                    int intPos = strResult.IndexOf(strSeparator);
                    if (intPos != -1)
                    {
                        strResult = strResult.Substring(0, intPos);
                    }
                }
                //解码
                if (isDecode && strResult != "")
                {
                    // UrlDecode turns "%20" and "+" into spaces. For example, "Tom%20A" becomes
                    // "Tom A".
                    strResult = HttpUtility.UrlDecode(strResult);
                }
            }
            return strResult;
        }

        public static bool CheckIsUTF8(string file)
        {
            // The stream is closed in the finally block even when the check throws.
            FileStream fs = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
            bool blnResult;
            try
            {
                blnResult = CheckIsUTF8(fs);
            }
            finally
            {
                fs.Close();
            }
            return blnResult;
        }

        public static bool CheckIsUTF8(FileStream fileReader)
        {
            bool blnResult = false;
            // The check always reads from the first byte. A file shorter than three bytes makes
            // ReadByte return -1, so the result is false.
            fileReader.Seek(0L, SeekOrigin.Begin);
            int oneByte = fileReader.ReadByte();
            if (oneByte == 0xef)
            {
                int midByte = fileReader.ReadByte();
                if (midByte == 0xbb)
                {
                    int tailByte = fileReader.ReadByte();
                    if (tailByte == 0xbf)
                    {
                        blnResult = true;
                    }
                }
            }
            // Rewinding here lets the caller read the file from its start after the check.
            fileReader.Seek(0L, SeekOrigin.Begin);
            return blnResult;
        }

        public static Encoding CheckFileEncoding(FileStream fileReader)
        {
            byte[] ucs2BeBom;
            byte[] ucs2LeBom;
            byte[] ucs4BeBom;
            byte[] ucs4LeBom;
            byte[] ucs4_2143Bom;
            byte[] ucs4_3412Bom;
            byte[] utf7Bom;
            byte[] utf8Bom;
            byte[] utf1Bom;
            byte[] utfEBCDICBom;
            byte[] scsuBom;
            byte[] bocuBom;
            byte[] buffer;
            ucs2BeBom = new byte[] { 0xfe, 0xff };
            ucs2LeBom = new byte[] { 0xff, 0xfe };
            ucs4BeBom = new byte[] { 0, 0, 0xfe, 0xff };
            ucs4LeBom = new byte[] { 0xff, 0xfe, 0, 0 };
            ucs4_2143Bom = new byte[] { 0, 0, 0xff, 0xfe };
            ucs4_3412Bom = new byte[] { 0xfe, 0xff, 0, 0 };
            utf7Bom = new byte[] { 0x2b, 0x2f, 0x76 };
            utf8Bom = new byte[] { 0xef, 0xbb, 0xbf };
            utf1Bom = new byte[] { 0xf7, 100, 0x4c };
            utfEBCDICBom = new byte[] { 0xdd, 0x73, 0x66, 0x73 };
            scsuBom = new byte[] { 14, 0xfe, 0xff };
            bocuBom = new byte[] { 0xfb, 0xee, 40 };
            // The four-byte marks are tested first because some begin with the same bytes as a
            // two-byte mark. Tested the other way round, a file with ucs4LeBom would match
            // ucs2LeBom and be reported as 16-bit.
            fileReader.Seek(0L, SeekOrigin.Begin);
            buffer = new byte[4];
            fileReader.Read(buffer, 0, 4);
            if (CheckByteArrayIsEqual(buffer, ucs4BeBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.GetEncoding("utf-32BE");
            }
            if (CheckByteArrayIsEqual(buffer, ucs4LeBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.UTF32;
            }
            if (CheckByteArrayIsEqual(buffer, ucs4_2143Bom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                // For these recognized marks the method returns null instead of an encoding, so
                // callers have to handle null.
                return null;
            }
            if (CheckByteArrayIsEqual(buffer, ucs4_2143Bom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return null;
            }
            if (CheckByteArrayIsEqual(buffer, ucs4_3412Bom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return null;
            }
            if (CheckByteArrayIsEqual(buffer, utfEBCDICBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return null;
            }
            // Every return path rewinds the stream first, so the caller always gets it back at
            // position 0.
            fileReader.Seek(0L, SeekOrigin.Begin);
            buffer = new byte[3];
            fileReader.Read(buffer, 0, 3);
            if (CheckByteArrayIsEqual(buffer, utf8Bom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.GetEncoding("UTF-8");
            }
            if (CheckByteArrayIsEqual(buffer, utf7Bom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.GetEncoding("UTF-7");
            }
            if (CheckByteArrayIsEqual(buffer, utf1Bom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.GetEncoding(65000);
            }
            if (CheckByteArrayIsEqual(buffer, bocuBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.GetEncoding(1200);
            }
            if (CheckByteArrayIsEqual(buffer, scsuBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.GetEncoding(65000);
            }
            fileReader.Seek(0L, SeekOrigin.Begin);
            buffer = new byte[2];
            fileReader.Read(buffer, 0, 2);
            if (CheckByteArrayIsEqual(buffer, ucs2BeBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.BigEndianUnicode;
            }
            if (CheckByteArrayIsEqual(buffer, ucs2LeBom))
            {
                fileReader.Seek(0L, SeekOrigin.Begin);
                return Encoding.Unicode;
            }
            fileReader.Seek(0L, SeekOrigin.Begin);
            // When no mark matches, the result is the system default encoding.
            return Encoding.Default;
        }

        public static Encoding CheckFileEncoding(string file)
        {
            FileStream fs;
            Encoding encoding;
            // The file is opened with ReadWrite sharing and closed in the finally block.
            fs = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
            try
            {
                encoding = CheckFileEncoding(fs);
            }
            finally
            {
                fs.Close();
            }
            return encoding;
        }

        public static void DeleteFile(string strFile)
        {
            try
            {
                // A missing file does nothing, and any exception from the delete is swallowed, so
                // the caller gets no sign of failure.
                if (System.IO.File.Exists(strFile))
                {
                    System.IO.File.Delete(strFile);
                }
            }
            catch (Exception ex)
            {
            }
        }

        public static void DeleteDirectory(string strDir)
        {
            try
            {
                if (System.IO.Directory.Exists(strDir))
                {
                    // The directory is deleted recursively. A missing directory or any failure is
                    // silently ignored.
                    System.IO.Directory.Delete(strDir, true);
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// 只取文件名(不包含扩展名)最长50特殊字符
        /// </summary>
        public static string GetShortString(string value)
        {
            return GetShortString(value, 50, 0);
        }

        /// <summary>
        /// 只取文件名(不包含扩展名)最长50特殊字符
        /// </summary>
        public static string GetShortString(string value, int maxLength)
        {
            return GetShortString(value, maxLength, 0);
        }

        /// <summary>
        /// 只取文件名(不包含扩展名)最长50特殊字符
        /// </summary>
        public static string GetShortString(string value, int maxLength, int rightPaddingLength)
        {
            if (value == null || value == "" || value.Length < 1)
            {
                return "";
            }
            // A maxLength of zero or less falls back to 50.
            int intMaxLength = 50;
            if (maxLength > 0)
            {
                intMaxLength = maxLength;
            }
            if (value.Length > intMaxLength)
            {
                value = value.Substring(0, intMaxLength);//只取文件名(不包含扩展名)最长50字符
            }
            // Padding fills the string to a total width of rightPaddingLength with '_', and only
            // when the value is shorter than the limit. For example, "ab" with limit 10 and
            // padding 5 gives "ab___". A width no larger than the current length leaves the value
            // as it is.
            if (rightPaddingLength > 0 && value.Length < intMaxLength)
            {
                value = value.PadRight(rightPaddingLength, '_');
            }
            return value;
        }

        public static bool CreateThumbnail(string sourceImageFile, string outputFile, Size desSize)
        {
            return CreateThumbnail(sourceImageFile, outputFile, desSize, false, false);
        }

        public static bool CreateThumbnail(string sourceImageFile, string outputFile, Size desSize, bool iPhoneThumbnail)
        {
            return CreateThumbnail(sourceImageFile, outputFile, desSize, iPhoneThumbnail, false);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize)
        {
            return GetThumbnail(sourceImage, desSize, false);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail)
        {
            // This chain uses a padding of 1, while the four-argument overload below passes 0.
            return GetThumbnail(sourceImage, desSize, iPhoneThumbnail, false, false, 1, false);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage, int intPadding)
        {
            return GetThumbnail(sourceImage, desSize, iPhoneThumbnail, returnDestineSizeImage, intPadding, false);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage, int intPadding, bool blnClearBg)
        {
            return GetThumbnail(sourceImage, desSize, iPhoneThumbnail, returnDestineSizeImage, false, intPadding, blnClearBg);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage)
        {
            // These overloads chain down one step at a time. Each step fills in one default:
            // padding 0, no clearing of the background, no stretching, an opaque white background
            // and finally Format32bppArgb.
            return GetThumbnail(sourceImage, desSize, iPhoneThumbnail, returnDestineSizeImage, 0);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage, bool stretchSrcImage, int intPadding, bool blnClearBg)
        {
            return GetThumbnail(sourceImage, desSize, iPhoneThumbnail, returnDestineSizeImage, stretchSrcImage, Color.FromArgb(0xff, 0xff, 0xff, 0xff), intPadding, blnClearBg);
        }

        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage, bool stretchSrcImage, Color imgBackgroundColor, int intPadding, bool blnClearBg)
        {
            return GetThumbnail(sourceImage, desSize, iPhoneThumbnail, returnDestineSizeImage, stretchSrcImage, imgBackgroundColor, PixelFormat.Format32bppArgb, intPadding, blnClearBg);
        }

        public static object ShowForm(string dllfile, string ClassName, bool ShowSingle, bool model, params object[] args)
        {
            object objectValue;
            objectValue = LoadClass(dllfile, ClassName, args);
            // ShowSingle takes priority over model, and it both shows and activates the window.
            // The methods are called by name through VB late binding, which matches names without
            // regard to case.
            if (ShowSingle)
            {
                NewLateBinding.LateCall(objectValue, null, "Show", new object[0], null, null, null, true);
                NewLateBinding.LateCall(objectValue, null, "Activate", new object[0], null, null, null, true);
            }
            else if (model)
            {
                // The modal path blocks until the dialog closes, and its result is discarded. The
                // created instance is returned on every path.
                NewLateBinding.LateCall(objectValue, null, "showDialog", new object[0], null, null, null, true);
            }
            else
            {
                NewLateBinding.LateCall(objectValue, null, "Show", new object[0], null, null, null, true);
            }
            return objectValue;
        }

        public static string Base64Encode(string text, Encoding encoding)
        {
            // The text is turned into bytes with the given encoding before it is encoded, so the
            // same encoding has to be used to decode it.
            return Convert.ToBase64String(encoding.GetBytes(text));
        }

        public static string Base64Encode(string text, Encoding encoding, Base64FormattingOptions options)
        {
            // options can ask for line breaks, which Convert inserts every 76 characters.
            return Convert.ToBase64String(encoding.GetBytes(text), options);
        }

        public static string Base64Decode(string text, Encoding encoding)
        {
            // Input that is not valid Base64 throws FormatException.
            byte[] bytes = Convert.FromBase64String(text);
            return encoding.GetString(bytes, 0, bytes.Length);
        }
    }
}
