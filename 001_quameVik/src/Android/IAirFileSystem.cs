using System;

namespace quameVik.Android
{
    /// <summary>Local file operations used by the cloud backup (implemented by AirFileSystem).</summary>
    public interface IAirFileSystem
    {
        bool FileExists(string strFileName);
        bool DirectoryExists(string strFileName);
        bool IsTheSameFile(string strFileName, long lngFileSize, long lngModifyTime);
        bool IsTheSameFile(string strFileName, long lngFileSize);
        void WriteText(string strFileName, string strText);
        void Delete(string strFileName);
        void MoveFile(string strSourceFileName, string strTargetFileName);
        void ChangeFileLastWriteTime(string strSourceFileName, long lngLastWriteTimeSeconds);
        void ChangeFileLastWriteTime(string strSourceFileName, DateTime dateTime);
        string GetFileHash(string strFileName, bool blnCanClip);
        string GetFileHash(string strFileName, long lngLength);
        void CreateDirectory(string strPath);
        string[] GetFileSystemEntries(string strPath);
        long GetFileSize(string strPath);
        long GetFileModifyTime(string strPath);
        string ReadAllFile(string strFileName);
    }
}
