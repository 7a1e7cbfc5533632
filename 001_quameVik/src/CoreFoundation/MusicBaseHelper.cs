/*
 * Three static methods each take a new and an old song list, ignore both, and return null whatever
 * the lists hold.
 */
using System.Collections.Generic; 
 

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 音乐辅助类
    /// </summary>
    public class MusicBaseHelper
    { 
        /// <summary>
        /// 从新列表中找出旧列表中没有的部分
        /// </summary>
        public static List<MusicInfo> GetAddFile(List<MusicInfo> newList, List<MusicInfo> oldList)
        { 
            // Null even when newList holds songs missing from oldList, so a caller must test for
            // null before iterating.
            return null;
        }


        /// <summary>
        /// 获取修改的文件
        /// </summary>
        public static List<MusicInfo> GetModFile(List<MusicInfo> newList, List<MusicInfo> oldList)
        { 
            return null;
        }


        /// <summary>
        /// 获取删除的文件
        /// </summary>
        public static List<MusicInfo> GetDelFile(List<MusicInfo> newList, List<MusicInfo> oldList)
        { 
            // Null for any pair of lists, including empty ones.
            return null;
        }
    }
}
