/*
 * Models one emoticon as a set of plain properties (name, ID, group, source and corrected image
 * paths, position in an image, frame count, short key) plus a few helpers. The constructors choose
 * the owning group: either the group object is given directly, or it is resolved from a name,
 * where an empty name maps to the default group and the favorite-group name to the shared favorite
 * group. Equality is decided by ID, and GetHashCode returns a constant so that equal objects
 * always hash alike. GetFixedImage scales the image at FixFile to FIXED_IAMGE_FILE_WIDTH by
 * FIXED_IMAGE_FILE_HEIGHT (60 by 60 unless changed) and writes the copy to the temporary folder;
 * the static overload does the drawing for any pair of paths.
 */
using System;
using System.Linq;
using System.Xml.Serialization;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Represents a single emoticon.
    /// </summary>
    public class WeixinEmoticon
    {
        /// <summary>
        /// 固定图片宽度
        /// </summary>
        public static int FIXED_IAMGE_FILE_WIDTH = 60;
        /// <summary>
        /// 固定图片高度
        /// </summary>
        public static int FIXED_IMAGE_FILE_HEIGHT = 60;

        /// <summary>
        /// Backing fields for the public properties below; each property reads and writes its field
        /// directly, with no validation and no change notification.
        /// </summary>
        private String m_orgFile;
        private String m_fixFile;
        private WeixinEmoticonGroup m_group;
        private String m_id;
        private int m_fileIndex;
        private int m_locationLeft;
        private int m_locationTop;
        private int m_multiFrame;
        private String m_name;
        private string m_shortCutKey;

        /// <summary>
        /// 所在表情组
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WeixinEmoticon(WeixinEmoticonGroup group)
            : this("", group)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="WeixinEmoticon"/> class.
        /// </summary>
        /// <param name="groupName">Name of the group.</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WeixinEmoticon(string groupName)
            : this("", groupName)
        {
        }
        /// <summary>
        /// Stores both arguments as given, with no group lookup; a null group stays null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WeixinEmoticon(string name, WeixinEmoticonGroup group)
        {
            this.Name = name;
            this.Group = group;
        }
        /// <summary>
        /// Resolves the group from its name. For example, null or "" selects GetDefault(), and the
        /// value of DEFAULT_FAVORITE_GROUP_NAME selects GetFavorite(). Any other name, such as
        /// "Work", creates a new group object with a null first argument, so two emoticons built
        /// with the same name get separate group instances.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public WeixinEmoticon(string name, string groupName)
        {
            this.Name = name;
            if (string.IsNullOrEmpty(groupName))
            {
                this.Group = WeixinEmoticonGroup.GetDefault();
            }
            else if (groupName == WeixinEmoticonGroup.DEFAULT_FAVORITE_GROUP_NAME)
            {
                this.Group = WeixinEmoticonGroup.GetFavorite();
            }
            else
            {
                this.Group = new WeixinEmoticonGroup(null, groupName);
            }
        }
        /// <summary>
        /// Name, group and files play no part in equality; two distinct instances are equal only
        /// when both carry the same non-null ID.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override bool Equals(object obj)
        {
            WeixinEmoticon other = obj as WeixinEmoticon;
            if (other == null)
            {
                return false;
            }
            // The reference check comes first, so an instance with a null ID still equals itself.
            if (ReferenceEquals(this, other))
            {
                return true;
            }
            return m_id != null && m_id == other.m_id;
        }
        /// <summary>
        /// Gets the fixed image.
        /// </summary>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetFixedImage()
        {
            // Builds the output path from the temp folder and the FixFile base name, with "_fix"
            // inserted before the extension. For example, FixFile "D:\faces\smile.png" yields
            // GetTempPath() + "smile_fix.png"; the parts are joined with no separator added here.
            string fixfile = System.IO.Path.GetFileNameWithoutExtension(this.FixFile);
            string ext = System.IO.Path.GetExtension(this.FixFile);
            string newFilePath = string.Concat(TempPathManager.GetTempPath(), fixfile, "_fix", ext);
            // Delegates to the static overload, so any exception from loading or saving reaches
            // the caller and no path is returned.
            GetFixedImage(this.FixFile, newFilePath);
            return newFilePath;
        }

        /// <summary>
        /// Gets the fixed image.
        /// </summary>
        /// <param name="srcFilePath">The SRC file path.</param>
        /// <param name="newFilePath">The new file path.</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void GetFixedImage(string srcFilePath, string newFilePath)
        {
            // Image.FromFile keeps the source file open until this using block disposes the image.
            using (Image image = Image.FromFile(srcFilePath))
            {
                // The source's raw format is captured so the resized copy is saved in the same
                // encoding; for example, a GIF source yields a GIF output.
                ImageFormat ImageFormatOfSrcFile = image.RawFormat;
                // A Bitmap built from width and height alone has a 32-bit ARGB format, which
                // Clear(Color.Transparent) relies on to keep transparent areas.
                Bitmap bp = new Bitmap(FIXED_IAMGE_FILE_WIDTH, FIXED_IMAGE_FILE_HEIGHT);
                using (Graphics g = Graphics.FromImage(bp))
                {

                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                    g.Clear(Color.Transparent); 
                    // The whole source rectangle is stretched onto the fixed target without
                    // keeping the aspect ratio. For example, a 120×80 image becomes 60×60: halved
                    // horizontally and scaled to three quarters vertically.
                    g.DrawImage(image, new Rectangle(0, 0, FIXED_IAMGE_FILE_WIDTH, FIXED_IMAGE_FILE_HEIGHT),
                        new Rectangle(0, 0, image.Width, image.Height), GraphicsUnit.Pixel);
                    bp.Save(newFilePath, ImageFormatOfSrcFile);


                }

            }

        }
        /// <summary>
        /// Returns one constant for every instance. This keeps the hash consistent with Equals even
        /// when the settable ID changes, and hash-based collections then fall back to Equals across
        /// all entries.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override int GetHashCode()
        {
            return 0;
        }

        /// <summary>
        /// 取得表情新ID
        /// </summary>
        /// <returns></returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetNewID()
        {
            // The "N" format gives 32 lowercase hex digits with no hyphens; keeping the first 10
            // makes the ID a 10-character string drawn from a fresh GUID.
            Guid guidVal = Guid.NewGuid();
            return guidVal.ToString("N").Substring(0, 10);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Joins the short key, passed through Util.SpaceAfter, and the name with a full-width
            // colon; a null name adds nothing after the colon.
            return Util.SpaceAfter(this.ShortCutKey) + "：" + this.Name;
        }

        /// <summary>
        /// 图片在文件中的索引
        /// </summary>    
        public int FileIndex
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_fileIndex;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_fileIndex = value;
            }
        }

        /// <summary>
        /// 表情修正后的本地图片
        /// </summary>    
        public string FixFile
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_fixFile;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_fixFile = value;
            }
        }

        /// <summary>
        /// 表情所在组
        /// </summary>    
        public WeixinEmoticonGroup Group
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_group;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_group = value;
            }
        }

        /// <summary>
        /// 表情唯一ID
        /// </summary>    
        public string ID
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_id;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_id = value;
            }
        }

        /// <summary>
        /// 在表情图片中左起横向位置
        /// </summary>    
        public int LocationLeft
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_locationLeft;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_locationLeft = value;
            }
        }

        /// <summary>
        /// 在表情图片中左起顶部位置
        /// </summary>    
        public int LocationTop
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_locationTop;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_locationTop = value;
            }
        }

        /// <summary>
        /// 动图帧数，0为不分帧
        /// </summary>     
        public int MultiFrame
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_multiFrame;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_multiFrame = value;
            }
        }

        /// <summary>
        /// 表情名称
        /// </summary>
        public string Name
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_name;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_name = value;
            }
        }

        /// <summary>
        /// 原文件（GIF和Multiple Frames PNG形式）
        /// </summary>    
        public string OrgFile
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_orgFile;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_orgFile = value;
            }
        }

        /// <summary>
        /// 短键，最多6个字母
        /// </summary>
        public string ShortCutKey
        {
            // The value is stored as given; neither accessor applies a length limit.
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_shortCutKey;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_shortCutKey = value;
            }
        }
    }
}
