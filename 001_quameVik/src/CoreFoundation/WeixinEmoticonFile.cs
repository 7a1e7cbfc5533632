/*
 * Packs emoticon images into one binary file and reads them back. Compress and Compress_GL write a
 * 4-byte entry count, four more header bytes that are not written, and a table of 16-byte entries
 * (8-byte offset, 4-byte length, 4 bytes not written) with room for at least nine entries, then
 * the image bytes back to back. Each writer streams data after the table; after each entry it
 * seeks back to fill in that entry's table slot, then returns to the end of the data. Decompress
 * walks the first five table entries and writes each stored block to its own file. OutputImage_GL
 * passes each image path of a page list to SaveImage together with a state name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 压缩表情文件的类，用于压缩、解压缩表情
    /// </summary>
    public class WeixinEmoticonFile
    {
        private WeixinEmoticonGroupCollection m_groupCollection;

        /// <summary>
        /// 表情组集合
        /// </summary>
        public WeixinEmoticonGroupCollection GroupCollection
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_groupCollection;
            }
        }

        /// <summary>
        /// 压缩文件
        /// </summary>
        /// <param name="filePath">文件路径</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Compress(string filePath)
        {
            this.CompressGroups(filePath, m_groupCollection);
        }

        /// <summary>
        /// 压缩文件
        /// </summary>
        /// <param name="filePath">文件路径</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Compress(string filePath, WeixinEmoticonGroup group)
        {
            // Takes the group's emoticons from GetEmoticons and writes them in the single-group
            // layout of the overload below.
            this.Compress(filePath, group.GetEmoticons(), group);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void CompressGroups(string filePath, IEnumerable<WeixinEmoticonGroup> groups)
        {
        }

        /// <summary>
        /// 压缩文件
        /// </summary>
        /// <param name="filePath">文件路径</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Compress(string filePath, IEnumerable<WeixinEmoticon> faces, WeixinEmoticonGroup group)
        {
            // 压缩文件  
            using (var fileStream = new FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.Read, 8))
            using (var binaryWriter = new BinaryWriter(fileStream))
            {
                // Count() may enumerate faces once here, and the foreach enumerates it again, so
                // the sequence must give the same items both times for the stored count to match
                // the entries.
                Int32 filesCount = faces.Count();
                //文件数
                binaryWriter.Write(filesCount);

                // 4 + 4 + 9 * 16 = 152, the starting data offset stored in the table; more than nine
                // files get a table of their own length, so no entry lands on image data.
                Int64 totalSize = 4 + 4 + Math.Max(9, filesCount) * 16;

                //文件偏移指针
                Int64 offset = totalSize;

                int len;
                byte[] buffer;

                // Image bytes start being written right after the table.
                binaryWriter.Seek((int)totalSize, SeekOrigin.Begin);
                int fileIndex = 0;
                // Each emoticon contributes the bytes of its FixFile; OrgFile is not stored. A
                // missing FixFile throws partway through, and the target, already truncated by
                // FileMode.Create, is left holding whatever was written so far.
                foreach (var emoticon in faces)
                {
                    //透明图文件
                    buffer = System.IO.File.ReadAllBytes(emoticon.FixFile);
                    binaryWriter.Write(buffer);
                    len = buffer.Length;

                    //记录文件偏移地址
                    binaryWriter.Seek((int)(4 + 4 + fileIndex * 16), SeekOrigin.Begin);
                    // Writes the 8-byte offset and the 4-byte length. For example, with three
                    // files, a first image of 1000 bytes gets offset 152, and the second image
                    // starts at 1152.
                    binaryWriter.Write((UInt64)offset);
                    binaryWriter.Write((UInt32)len);

                    //文件偏移指针
                    offset += len;

                    // Returns to the end of the written data so the next image follows directly.
                    // Positions are cast to int for Seek, so this layout holds only while the file
                    // stays below int.MaxValue bytes.
                    binaryWriter.Seek((int)(offset), SeekOrigin.Begin);
                    ++fileIndex;
                }

                fileStream.Flush();
            }

        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Compress_GL(string filePath, List<PageInfo> list)
        {
            // 压缩文件  
            using (var fileStream = new FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.Read, 8))
            using (var binaryWriter = new BinaryWriter(fileStream))
            {
                //文件数
                binaryWriter.Write(list.Count());

                // Uses the same table layout as Compress, sized from the page count with a minimum
                // of nine slots.
                Int64 totalSize = 4 + 4 + Math.Max(9, list.Count()) * 16;

                //文件偏移指针
                Int64 offset = totalSize;

                int len;
                byte[] buffer;

                binaryWriter.Seek((int)totalSize, SeekOrigin.Begin);
                int fileIndex = 0;
                // Each page becomes one table entry whose data joins up to ten images in a fixed
                // order: Name, Name1 to Name8, then Name_down. Empty names are skipped and no
                // inner boundaries are recorded, so a page with a 500-byte Name and a 300-byte
                // Name2 gets one 800-byte entry.
                foreach (var info in list)
                {
                    // len is reset for each page; a page with no names gets length 0 and shares
                    // its offset with the next entry.
                    len = 0;
                    if (!string.IsNullOrEmpty(info.Name))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name1))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name1);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name2))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name2);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name3))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name3);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name4))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name4);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name5))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name5);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name6))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name6);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name7))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name7);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name8))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name8);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    if (!string.IsNullOrEmpty(info.Name_down))
                    {
                        buffer = System.IO.File.ReadAllBytes(info.Name_down);
                        binaryWriter.Write(buffer);
                        len += buffer.Length;
                    }
                    //记录文件偏移地址
                    binaryWriter.Seek((int)(4 + 4 + fileIndex * 16), SeekOrigin.Begin);
                    binaryWriter.Write((UInt64)offset);
                    binaryWriter.Write((UInt32)len);

                    //文件偏移指针
                    offset += len;

                    binaryWriter.Seek((int)(offset), SeekOrigin.Begin);
                    ++fileIndex;
                }

                fileStream.Flush();
            }

        }

        /// <summary>
        /// 解压文件
        /// </summary>
        /// <param name="strSourcePath">源文件路径</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool Decompress(string strSourcePath, string strDesDirectory)
        {
            // Reads table entries from the source file and writes each stored block as a separate
            // file in strDesDirectory.
            using (var fileStream = new FileStream(strSourcePath, FileMode.Open, FileAccess.Read, FileShare.Read, 8))
            using (var binaryReader = new BinaryReader(fileStream))
            {
                // The count is fixed at 5 rather than read from the header, so the switch takes
                // the "focus" case and the loop reads table slots 0 to 4.
                var filesCount =5;//写死
                switch (filesCount)
                {
                    case 1:  
                        this.PrepareFolder(string.Concat(strDesDirectory, "\\"), "normal");
                        break;
                    case 2: this.PrepareStateFolder(string.Concat(strDesDirectory, "\\"), "hover");
                        break;
                    case 3: this.PrepareStateFolder(string.Concat(strDesDirectory, "\\"), "pressed");
                        break;
                    case 4: this.PrepareStateFolder(string.Concat(strDesDirectory, "\\"), "disabled");//禁用
                        break;
                    case 5: this.PrepareStateFolder(string.Concat(strDesDirectory, "\\"), "focus");
                        break;
                    
                }
                for (int i = 0; i < filesCount; ++i)
                {
                    // Entries are read from 8 + 16 * i; for example, i = 2 gives 40. Each has
                    // an 8-byte offset and a 4-byte size.
                    var paddr = 4 + 4 + (long)i * 16;
                    binaryReader.BaseStream.Seek(paddr, SeekOrigin.Begin);
                    //定位表情文件头位置
                    UInt64 faceFileOffset = binaryReader.ReadUInt64();
                    // Reads the 4-byte length that follows the 8-byte offset in the slot; the
                    // slot's remaining 4 bytes are not read.
                    UInt32 faceFileSize = binaryReader.ReadUInt32();

                    //解压表情图文件

                    //读取表情图像文件
                    fileStream.Seek((int)faceFileOffset, SeekOrigin.Begin);

                    // If the file ends early, ReadBytes returns fewer bytes than faceFileSize, and
                    // that shorter array is what gets written.
                    byte[] pngImageBytes = binaryReader.ReadBytes((int)(faceFileSize));
                   
                    var fileToSave = "\\" + GetImageFileName(i);
                    // The output path is strDesDirectory joined with a backslash and the name
                    // returned by GetImageFileName(i); WriteAllBytes replaces any existing file at
                    // that path.
                    System.IO.File.WriteAllBytes(string.Concat(strDesDirectory, fileToSave), pngImageBytes);
                }
            }
            // Failures surface only as exceptions, so true is the only value returned.
            return true;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool PrepareFolder(string folderPath, string stateName)
        {
            return true;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool PrepareStateFolder(string folderPath, string stateName)
        {
            return true;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string GetImageFileName(int index)
        {
            return null;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void OutputImage_GL(string folderPath, List<PageInfo> list, bool chage = false, string name_qianzhui = null, int type = 0)
        {
            // A null or empty prefix falls back to "normal", which becomes the state name for the
            // first page's main images.
            if (string.IsNullOrEmpty(name_qianzhui))
            {
                name_qianzhui = "normal";
            }
             Storage storage = new Storage(folderPath);
            string attr = name_qianzhui;
            //每队图片
            foreach (var info in list)
            {
                if (!string.IsNullOrEmpty(info.Name))
                {
                    SaveImage(info.Name, folderPath, storage, attr);
                }
                // type selects at most one of Name1 to Name4 to save, each under its fixed state
                // name (1 hover, 2 pressed, 3 disabled, 4 focus); type 0 or any other value saves
                // none of them.
                if (type == 1)
                {
                    if (!string.IsNullOrEmpty(info.Name1))
                    {
                        SaveImage(info.Name1, folderPath, storage, "hover");
                    }
                }
                if (type == 2)
                {
                    if (!string.IsNullOrEmpty(info.Name2))
                    {
                        SaveImage(info.Name2, folderPath, storage, "pressed");
                    }
                }
                if (type == 3)
                {
                    if (!string.IsNullOrEmpty(info.Name3))
                    {
                        SaveImage(info.Name3, folderPath, storage, "disabled");
                    }
                }
                if (type == 4)
                {
                    if (!string.IsNullOrEmpty(info.Name4))
                    {
                        SaveImage(info.Name4, folderPath, storage, "focus");
                    }
                }
                // Name5 to Name8 and Name_down are saved whenever they are set, under the same
                // attr as Name.
                if (!string.IsNullOrEmpty(info.Name5))
                {
                    SaveImage(info.Name5, folderPath, storage, attr);
                }
                if (!string.IsNullOrEmpty(info.Name6))
                {
                    SaveImage(info.Name6, folderPath, storage, attr);
                }
                if (!string.IsNullOrEmpty(info.Name7))
                {
                    SaveImage(info.Name7, folderPath, storage, attr);
                }
                if (!string.IsNullOrEmpty(info.Name8))
                {
                    SaveImage(info.Name8, folderPath,storage, attr);
                }

                if (!string.IsNullOrEmpty(info.Name_down))
                {
                    SaveImage(info.Name_down, folderPath, storage, attr);
                }
              
                // attr is cleared after the first page, so Name, Name5 to Name8 and Name_down on
                // every later page are passed a null state name.
                attr = null;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SaveImage(string imagePath, string folderPath, Storage storage, string stateName)
        {
        }
    }
}
