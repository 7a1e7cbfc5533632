/*
 * Provides path string helpers for forward-slash paths, shaped like System.IO.Path but with '/' as
 * both separator characters. Every operation works on the text alone and never touches the file
 * system. The public methods lean on three shared pieces: IsValidPathChar, which accepts only '/';
 * IsPathRooted, which checks for a leading '/'; and the backward scanner LastIndexOf, which finds
 * the last separator or dot. The character tables are built once in the static constructor and
 * handed out only as copies.
 */
using System;
using System.IO;
using System.Text;

namespace quameVik.Android
{
    public static class LinuxPath
    {

        public static readonly char DirectorySeparatorChar;
        public static readonly char AltDirectorySeparatorChar;

        public static readonly char PathSeparator;

        internal static readonly int MaxPathLength;

        /// <summary>
        /// Characters forbidden in paths: the file-name set below plus '*', '?', backslash and
        /// slash.
        /// </summary>
        private static readonly char[] _invalidPathChars;
        /// <summary>
        /// Characters forbidden in file names: double quote, '&lt;', '&gt;', '|' and control
        /// characters 0x00 through 0x1F.
        /// </summary>
        private static readonly char[] _invalidFileNameChars;

        /// <summary>
        /// Runs once before the class is first used, so every member sees the separators and tables
        /// already filled in.
        /// </summary>
        static LinuxPath()
        {
            DirectorySeparatorChar = '/';
            AltDirectorySeparatorChar = '/';
            PathSeparator = ';';
            MaxPathLength = 260;

            _invalidPathChars = new char[] { '\"', '<', '>', '|', (char)0x00, (char)0x01, (char)0x02, (char)0x03,
            (char)0x04, (char)0x05, (char)0x06, (char)0x07, (char)0x08, (char)0x09, (char)0x0a,
            (char)0x0b, (char)0x0c, (char)0x0d, (char)0x0e, (char)0x0f, (char)0x10, (char)0x11,
            (char)0x12, (char)0x13, (char)0x14, (char)0x15, (char)0x16, (char)0x17, (char)0x18,
            (char)0x19, (char)0x1a, (char)0x1b, (char)0x1c, (char)0x1d, (char)0x1e, (char)0x1f,
            '*', '?', '\\', '/' };

            _invalidFileNameChars = new char[] { '\"', '<', '>', '|', (char)0x00,
            (char)0x01, (char)0x02, (char)0x03, (char)0x04, (char)0x05, (char)0x06, (char)0x07,
            (char)0x08, (char)0x09, (char)0x0a, (char)0x0b, (char)0x0c, (char)0x0d, (char)0x0e,
            (char)0x0f, (char)0x10, (char)0x11, (char)0x12, (char)0x13, (char)0x14, (char)0x15,
            (char)0x16, (char)0x17, (char)0x18, (char)0x19, (char)0x1a, (char)0x1b, (char)0x1c,
            (char)0x1d, (char)0x1e, (char)0x1f, };
        }
        /// <summary>
        /// result = path with file extension changed to extension
        /// </summary>
        public static string ChangeExtension(string path, string extension)
        {
            char c;
            // Defaults to the end of the string, so a path with no extension gets the new
            // extension appended.
            int startOfExtension = path.Length;

            for (int i = path.Length - 1; i >= 0; --i) {
                c = path[i];

                if (c == '.') {
                    startOfExtension = i;
                    break;
                }

                // A separator reached before any dot means the dot belongs to a directory, as in
                // a.d/file, so the whole path is kept. Path.VolumeSeparatorChar comes from the
                // host platform's System.IO.Path, not from this class.
                if (c == DirectorySeparatorChar || c == AltDirectorySeparatorChar
                    || c == Path.VolumeSeparatorChar)
                    break;
            }

            // The extension is appended as given, so it must carry its own dot: (a/b.txt, .md)
            // gives a/b.md while (a/b.txt, md) gives a/bmd. A null extension just strips the old
            // one.
            return path.Substring(0, startOfExtension) + extension;
        }

        /// <summary>
        /// Adds exactly one '/' unless path1 already ends in one. path1 must be non-empty because
        /// its last character is read, and path2 is appended unchanged.
        /// </summary>
        internal static string JoinSegments(string path1, string path2)
        {
            var path = new StringBuilder();
            var last = path1[path1.Length - 1];
            if (last != DirectorySeparatorChar && last != AltDirectorySeparatorChar)
                path.Append(path1).Append(DirectorySeparatorChar).Append(path2);
            else
                path.Append(path1).Append(path2);
            return path.ToString();
        }

        /// <summary>
        /// The rules run in order: a null throws naming the first null argument, an empty side
        /// yields the other side, and a rooted path2 discards path1. So (a, b) gives a/b, (a/, b)
        /// gives a/b, and (a, /b) gives /b.
        /// </summary>
        public static string Combine(string path1, string path2)
        {
            if (path1 == null || path2 == null)
                throw new ArgumentNullException((path1 == null) ? nameof(path1) : nameof(path2));
            if (path1.Length == 0)
                return path2;
            if (path2.Length == 0)
                return path1;
            if (IsPathRooted(path2))
                return path2;


            return JoinSegments(path1, path2);
        }

        public static string Combine(string path1, string path2, string path3)
        {
            if (path1 == null || path2 == null || path3 == null)
                throw new ArgumentNullException((path1 == null) ? nameof(path1) : ((path2 == null) ? nameof(path2) : nameof(path3)));

            // Combines from the right, so a rooted later part still wins: (a, /b, c) gives /b/c.
            return Combine(path1, Combine(path2, path3));
        }

        public static string Combine(string path1, string path2, string path3, string path4)
        {
            if (path1 == null || path2 == null || path3 == null || path4 == null)
                throw new ArgumentNullException((path1 == null) ? nameof(path1) : ((path2 == null) ? nameof(path2) : ((path3 == null) ? nameof(path3) : nameof(path4))));

            return Combine(path1, Combine(path2, path3, path4));
        }

        /// <summary>
        /// Folds left to right, skipping empty entries and restarting at any rooted entry: (a, "",
        /// /b, c) gives /b/c. An empty array gives an empty string.
        /// </summary>
        public static string Combine(params string[] paths)
        {
            if (paths == null)
                throw new ArgumentNullException(nameof(paths));

            string str = string.Empty;
            foreach (var path in paths) {
                // A null element is reported under the loop variable's name, path, not under
                // paths.
                if (path == null)
                    throw new ArgumentNullException(nameof(path));
                if (path.Length == 0)
                    continue;

                if (str.Length == 0)
                    str = path;
                else if (IsPathRooted(path))
                    str = path;
                else
                    str = JoinSegments(str, path);
            }

            return str;
        }

        public static string Escape(string path)
        {

            // Only spaces get a backslash; other shell-special characters pass through unchanged.
            return path.Replace(" ", "\\ ");
        }

        public static string GetDirectoryName(string path)
        {
            if (path == null)
                throw new ArgumentNullException(nameof(path));

            // The root length is 1 for a path starting with '/' and 0 otherwise.
            int rootLength = GetPathRoot(path).Length;

            return GetDirectoryName(path, rootLength);
        }

        public static string GetExtension(string path)
        {
            if (path == null)
                return null;

            // Scans back from the end for the nearer of '.' and '/', and only a dot found first
            // counts: a/b.txt gives .txt, and a.d/b gives an empty string.
            int index = LastIndexOf(path, path.Length - 1, path.Length, "." + DirectorySeparatorChar);
            if (index >= 0 && path[index] == '.')
                return path.Substring(index);
            else
                return string.Empty;
        }

        public static string GetFileName(string path)
        {
            if (path == null)
                return null;

            // Index just past the last '/'. A value of -1 means there is no separator and the
            // whole path is the name, so /a/b gives b and /a/ gives an empty string.
            int num1 = LastIndexOf(path, path.Length);
            if (num1 >= 0)
                ++num1;
            if (num1 <= 0)
                return path;
            string str = path.Substring(num1);
            return str;
        }

        public static string GetFileNameWithoutExtension(string path)
        {
            if (path == null)
                return null;

            // Start of the file name; the dot search below is limited to it, so a dot in a
            // directory name is ignored.
            int startIndex = LastIndexOf(path, path.Length) + 1;
            int length = -1;
            if (startIndex <= path.Length)
                length = LastIndexOf(path, path.Length - 1, path.Length - startIndex, ".");
            if (length < 0)
                return path.Substring(startIndex);
            // Here length holds the dot's index, not a length: /d/f.tar.gz has start 3 and last
            // dot 8, which gives f.tar.
            string str = path.Substring(startIndex, length - startIndex);
            return str;
        }

        public static char[] GetInvalidFileNameChars()
        {
            // Returns a copy so callers cannot alter the shared table.
            return (char[])_invalidFileNameChars.Clone();
        }

        public static char[] GetInvalidPathChars()
        {
            return (char[])_invalidPathChars.Clone();
        }

        public static string GetPathRoot(string path)
        {
            if (path == null)
                return null;
            // Only a leading '/' counts as a root; no drive letters or other prefixes are
            // recognised.
            if (path.Length > 0 && IsValidPathChar(path[0]))
                return "/";
            return string.Empty;
        }

        /// <summary>
        /// Cuts at the last '/': a/b/c gives a/b, /file gives an empty string, and a path with no
        /// slash gives the current-directory marker.
        /// </summary>
        public static string GetPathWithoutFile(string path)
        {
            int endIndex = path.LastIndexOf('/');
            if (endIndex >= 0)
                return path.Substring(0, endIndex);
            else
                return ".";
        }

        public static bool HasExtension(string path)
        {
            if (path == null)
                throw new ArgumentNullException(nameof(path));

            // Uses the same backward scan as GetExtension, so file. counts as having an extension
            // while a.d/b does not.
            int num = LastIndexOf(path, path.Length - 1, path.Length, "." + DirectorySeparatorChar);
            return num >= 0 && path[num] == '.';
        }

        public static bool IsPathRooted(string path)
        {
            if (path == null)
                throw new ArgumentNullException(nameof(path));

            // Rooted means the first character is '/'; an empty path is not rooted.
            if (path.Length <= 0 || (!IsValidPathChar(path[0]))) {
                return false;
            }
            return true;
        }

        internal static bool IsValidPathChar(char c)
        {
            // Both separator fields hold '/', so this is true only for '/'.
            if (c != DirectorySeparatorChar)
                return c == AltDirectorySeparatorChar;
            else
                return true;
        }

        /// <summary>
        /// Joins two non-empty parts with exactly one '/', stripping all trailing slashes from
        /// path1 and all leading slashes from path2: (a//, /b) gives a/b.
        /// </summary>
        private static string TrimSeparators(string path1, string path2)
        {
            if (IsValidPathChar(path1[path1.Length - 1]))
                path1 = path1.TrimEnd(DirectorySeparatorChar, AltDirectorySeparatorChar);
            if (IsValidPathChar(path2[0]))
                path2 = path2.TrimStart(DirectorySeparatorChar, AltDirectorySeparatorChar);
            return path1 + "/" + path2;
        }

        /// <summary>
        /// Copies the first pathLen characters into a managed array, writing DirectorySeparatorChar
        /// for every separator, then compares that copy.
        /// </summary>
        private static unsafe bool PathStartsWith(char* path, int pathLen, string start, bool convertSeparators)
        {
            char[] chArray = new char[pathLen];
            // Pins the new array so it can be filled through a pointer.
            fixed (char* path1 = chArray) {
                for (int index = 0; index < pathLen; ++index) {
                    char c = path[index];
                    if (IsValidPathChar(c))
                        c = DirectorySeparatorChar;
                    path1[index] = c;
                }
                return PathStartsWith(chArray, pathLen, start, convertSeparators);
            }
        }

        private static bool PathStartsWith(char[] path, int pathLen, string start, bool convertSeparators)
        {
            int i;
            // Compares only the first min(pathLen, start.Length) characters, so /usr/lib checked
            // against /usr is a match.
            for (i = 0; i < pathLen && i < start.Length; i++) {
                var pathC = path[i];
                var startC = start[i];
                if (pathC != startC)
                    return false;
            }
            if (i >= pathLen || i >= start.Length)
                return true;
            if (!convertSeparators)
                return IsValidPathChar(start[i - 1]);
            else
                return IsValidPathChar(path[i - 1]);
        }

        public static string Quote(string path)
        {
            // Single-quotes the path for a POSIX shell, closing, escaping and reopening around
            // each embedded quote: it's becomes 'it'\''s'.
            return "'" + path.Replace("'", @"'\''") + "'";
        }

        private static int LastIndexOf(string path, int length)
        {
            // Searches the whole string backwards for the last '/' and returns -1 if there is
            // none.
            return LastIndexOf(path, length - 1, length, DirectorySeparatorChar.ToString());
        }

        private static int LastIndexOf(string path, int startIndex, int length, string s)
        {
            // Scans from startIndex down through at most length characters, stopping at index 0.
            // It returns the first position whose character appears anywhere in s, so s is a set
            // of characters, not a substring. An empty path yields -1 because startIndex is then
            // -1.
            int end = startIndex - length;
            for (int i = startIndex; i > end && i >= 0; i--) {
                if (s.IndexOf(path[i]) >= 0)
                    return i;
            }
            return -1;
        }

        // GetDirectoryName(string path, int rootLength):
        // path - The full path
        // rootLength - The index from which to search for the last
        // separator.
        //
        // Computes the directory name by finding the last
        // directory separator starting from the end of the
        // string until rootLength it comes across. It then copies
        // the subset of the path into a new string and returns it.
        private static string GetDirectoryName(string path, int rootLength)
        {
            int num = LastIndexOf(path, path.Length);
            // With rootLength 1, /a/b gives /a.
            if (num >= rootLength) {
                // More than one '/'
                return path.Substring(0, num);
            }
            // The only separator is the root itself, so /a gives /. A bare / or a relative name
            // with no '/' gives an empty string.
            if (rootLength > 0 && rootLength < path.Length)
                return path.Substring(0, rootLength);
            return string.Empty;
        }
    }
}
