/*
 * Wraps System.IO file and directory calls so callers can check, read, write, move, delete, hash,
 * time-stamp and size paths through IAirFileSystem. Where a path may be a file or a directory, it
 * is tried as a file first, then as a directory, and the result falls back to 0 or no action when
 * neither exists. Modify times travel as DateTime ticks from GetFileModifyTime, and IsTheSameFile
 * compares them to the whole second. One ChangeFileLastWriteTime overload instead takes whole
 * seconds and scales them back to ticks.
 */
using System.IO;
using System;

namespace quameVik.Android
{
    public class AirFileSystem : IAirFileSystem
    {
        public bool FileExists(string strFileName)
        {
            return File.Exists(strFileName);
        }

        public bool DirectoryExists(string strFileName)
        {
            return Directory.Exists(strFileName);
        }

        /// <summary>
        /// Matches only when the file exists with exactly lngFileSize bytes and, unless
        /// lngModifyTime is 0, the same last write time truncated to whole seconds; lngModifyTime
        /// is in ticks, as GetFileModifyTime returns. Example: two times 0.3 s and 0.9 s past the
        /// same second divide to the same value and match.
        /// </summary>
        public bool IsTheSameFile(string strFileName, long lngFileSize, long lngModifyTime)
        {
            if (File.Exists(strFileName))
            {
                FileInfo f = new FileInfo(strFileName);
                if (f.Length == lngFileSize && (lngModifyTime == 0 || f.LastWriteTime.Ticks / TimeSpan.TicksPerSecond == lngModifyTime / TimeSpan.TicksPerSecond))
                    return true;
            }
            return false;
        }

        public bool IsTheSameFile(string strFileName, long lngFileSize)
        {
            return IsTheSameFile(strFileName, lngFileSize, 0);
        }

        public void WriteText(string strFileName, string strText)
        {
            File.WriteAllText(strFileName, strText);
        }

        /// <summary>
        /// A path that is neither a file nor a directory is ignored, and a directory is removed
        /// together with all its contents.
        /// </summary>
        public void Delete(string strFileName)
        {
            if (File.Exists(strFileName))
            {
                File.Delete(strFileName);
            }
            else
            {
                if (Directory.Exists(strFileName))
                {
                    Directory.Delete(strFileName, true);
                }
            }
        }

        public void MoveFile(string strSourceFileName, string strTargetFileName)
        {
            File.Move(strSourceFileName, strTargetFileName);
        }

        /// <summary>
        /// Seconds are multiplied into ticks counted from DateTime's year-1 origin, the same scale
        /// IsTheSameFile divides by.
        /// </summary>
        public void ChangeFileLastWriteTime(string strSourceFileName, long lngLastWriteTimeSeconds)
        {
            File.SetLastWriteTime(strSourceFileName, new DateTime(lngLastWriteTimeSeconds * TimeSpan.TicksPerSecond));
        }

        public void ChangeFileLastWriteTime(string strSourceFileName, DateTime dateTime)
        {
            File.SetLastWriteTime(strSourceFileName, dateTime);
        }

        public string GetFileHash(string strFileName, bool blnCanClip)
        {
            return Helpers.Security.MD5(File.Open(strFileName, FileMode.Open, FileAccess.Read, FileShare.Read), blnCanClip);
        }

        public string GetFileHash(string strFileName, long lngLength)
        {
            return Helpers.Security.MD5(File.OpenRead(strFileName), lngLength);
        }

        public void CreateDirectory(string strPath)
        {
            Directory.CreateDirectory(strPath);
        }

        public string[] GetFileSystemEntries(string strPath)
        {
            return Directory.GetFileSystemEntries(strPath);
        }

        /// <summary>
        /// For a directory, sums the lengths of every file in all its subdirectories, e.g. 100
        /// bytes at top level plus 50 in a subfolder gives 150; a missing path gives 0.
        /// </summary>
        public long GetFileSize(string strPath)
        {
            if (File.Exists(strPath))
            {
                FileInfo fi = new FileInfo(strPath);
                return fi.Length;
            }
            if (Directory.Exists(strPath))
            {
                var files = Directory.GetFiles(strPath, "*", SearchOption.AllDirectories);
                long size = 0;
                foreach (var item in files)
                {
                    size += new FileInfo(item).Length;
                }
                return size;
            }
            return 0;
        }

        /// <summary>
        /// A missing path gives 0, which IsTheSameFile treats as skipping the time check.
        /// </summary>
        public long GetFileModifyTime(string strPath)
        {
            if (File.Exists(strPath))
            {
                FileInfo fi = new FileInfo(strPath);
                return fi.LastWriteTime.Ticks;
            }
            if (Directory.Exists(strPath))
            {
                DirectoryInfo di = new DirectoryInfo(strPath);
                return di.LastWriteTime.Ticks;
            }
            return 0;
        }
        public string ReadAllFile(string strFileName)
        {
            return File.ReadAllText(strFileName);
        }
    }
}
