/*
 * Holds an ordered set of pictures, each under a string key. Keys come either from picture frames
 * loaded from a tag or from images that callers add. Three collections share the keys: mOrders
 * fixes the order, mImages maps each key to an Image (null when a loaded frame has no decodable
 * data), and mLoadPictures keeps the loaded frames themselves. AttachedPictures returns the stored
 * frame for a key when there is one; otherwise it builds a fresh frame from the image and gives it
 * Flags.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;

namespace quameVik.CoreFoundation
{
	/// <summary>
	/// 图片集合类(支持多图片)
	/// </summary>
	public partial class AlbumImages : IDisposable
    {
		/// <summary>
		/// Display and write order; each adding method puts its key both here and in mImages, so
		/// every key here can be looked up in mImages.
		/// </summary>
		private List<string> mOrders;
		/// <summary>
		/// Loaded frames that are not picture data still get a null entry here, so Pictures can
		/// walk every ordered key.
		/// </summary>
		private Dictionary<string, Image> mImages;
		/// <summary>
		/// Only keys added through AddLoadPicture appear here; images from Add or Insert get no
		/// entry.
		/// </summary>
		private Dictionary<string, AttachedPictureFrame> mLoadPictures;
		/// <summary>
		/// Passed to every frame that ConvertToPictureFrame builds.
		/// </summary>
		private FrameFlags mFlags;

		#region "Constructors"
		public AlbumImages()
		{
			this.mImages = new Dictionary<string, Image>();
			this.mLoadPictures = new Dictionary<string, AttachedPictureFrame>();
			this.mOrders = new List<string>();
		}

		public AlbumImages(FrameFlags flag) : this()
		{
			this.mFlags = flag;
		}

		public FrameFlags Flags
		{
			get { return this.mFlags; }
			set { this.mFlags = value; }
		}
		#endregion

		#region "Property"
		/// <summary>
		/// Built fresh on each read, in mOrders order; Image values can be null.
		/// </summary>
		public List<KeyValuePair<string, Image>> Pictures
		{
			get
			{
				var listPictures = new List<KeyValuePair<string, Image>>();
                foreach (var sKey in this.mOrders)
                {
                    listPictures.Add(new KeyValuePair<string, Image>(sKey, this.mImages[sKey]));
                }
                return listPictures;
			}
		}

		public List<AttachedPictureFrame> AttachedPictures
		{
			get 
            {
                var listPictures = new List<AttachedPictureFrame>();
                foreach (var sKey in this.mOrders)
                {
                    // A frame built here is new on each read, so changes made to it are not kept.
                    listPictures.Add(this.mLoadPictures.TryGetValue(sKey, out var frame) ? frame : ConvertToPictureFrame(this.mImages[sKey]));
                }
                return listPictures;
            }
		}

		public int Count
		{
			get { return mOrders.Count; }
		}
		#endregion


		/// <summary>
		/// For Url or Link frames, MimeType is parsed as an absolute URI and its last path segment
		/// is lowercased, so a URI ending in /Cover.JPG gives "cover.jpg". Any other frame gets "#"
		/// + IndexOfID3v2Tag + "_PictureData". A duplicate key makes Dictionary.Add throw
		/// ArgumentException.
		/// </summary>
		internal void AddLoadPicture(AttachedPictureFrame a)
		{
            string sPictureKey = "";

			if (a.PictureForm == PictureForms.Url || a.PictureForm == PictureForms.Link)
			{
				//链接或者Url 取出文件名稍作点修改当做key
				if (Uri.TryCreate(a.MimeType, UriKind.Absolute, out Uri fileUrl))
					sPictureKey = fileUrl.Segments[fileUrl.Segments.Length - 1].ToLower();
				else
					sPictureKey = "#" + a.IndexOfID3v2Tag + "_PictureData";
			}
			else
			{
				sPictureKey = "#" + a.IndexOfID3v2Tag + "_PictureData";
			}

			//存储APIC数据
			this.mLoadPictures.Add(sPictureKey, a);

			// Only Data frames are decoded, and ConvertToImage still yields null when the frame
			// has no bytes.
			if (a.PictureForm == PictureForms.Data)
			{
				//可自行转成image数据
				this.mImages.Add(sPictureKey, ConvertToImage(a));
			}
			else
			{
				//如果APIC转换不为Image数据 添加个null帮助排序
				this.mImages.Add(sPictureKey, null);
			}
			this.mOrders.Add(sPictureKey);
		}

		/// <summary>
		/// Takes the lowest free number from 1 to 255 and appends its key to the order; with #1 and
		/// #2 taken the new key is "#3_PictureData". Loaded frames whose keys use this form are
		/// skipped too, because their keys sit in mImages. When all 255 are taken it throws.
		/// </summary>
		public string Add(Image img)
        {
            for (int i = 1; i <= 0xFF; i++)
            {
                string sPictureKey = "#" + i + "_PictureData";
                if (mImages.ContainsKey(sPictureKey)) continue;
                this.mImages.Add(sPictureKey, img);
                this.mOrders.Add(sPictureKey);
                return sPictureKey;
            }
            throw new Exception("该标签内已经不能在添加图片");
        }

		/// <summary>
		/// Uses the same free-key search as Add but starts at 0, so 256 keys are possible; index
		/// may equal Count, which appends.
		/// </summary>
		public string Insert(Image img, int index)
		{
			if (index < 0 || index > mOrders.Count) throw new ArgumentOutOfRangeException("索引超出边界");
			for (int i = 0; i <= 0xFF; i++)
			{
				string sPictureKey = "#" + i + "_PictureData";
				if (this.mImages.ContainsKey(sPictureKey)) continue;
				this.mImages.Add(sPictureKey, img);
				mOrders.Insert(index, sPictureKey);
				return sPictureKey;
			}
			throw new Exception("该标签内已经不能在添加图片");
		}

		/// <summary>
		/// All three removals ignore a key they do not hold.
		/// </summary>
		public void Remove(string strKey)
		{
			this.mImages.Remove(strKey);
			this.mOrders.Remove(strKey);
            if (this.mLoadPictures.ContainsKey(strKey)) this.mLoadPictures.Remove(strKey);
        }

		public void Clear()
		{
			this.mImages.Clear();
            this.mOrders.Clear();
            this.mLoadPictures.Clear();
		}

        /// <summary>
        /// Returns null both for an unknown key and for a key whose image is a null placeholder.
        /// </summary>
        public Image Get(string strKey)
        {
            if (this.mImages.ContainsKey(strKey))
                return this.mImages[strKey];
            return null;
        }

		/// <summary>
		/// 将图片指向新的位置以实现排序
		/// </summary>
		/// <param name="strKey"></param>
		/// <param name="newIndex"></param>
		public void MovePosition(string strKey, int newIndex)
        {
            // newIndex counts positions after the key is taken out: with order [A, B, C],
            // MovePosition(A, 2) gives [B, C, A]. An index past the shortened list throws
            // ArgumentOutOfRangeException.
            this.mOrders.Remove(strKey);
            this.mOrders.Insert(newIndex, strKey);
        }

        /// <summary>
        /// Metafiles get a MIME type and description but no PictureData. Bitmaps start as JPEG and
        /// are relabelled from RawFormat. Any other Image, or null, yields a frame that carries
        /// only the flags.
        /// </summary>
        private AttachedPictureFrame ConvertToPictureFrame(Image a)
		{
			var picFrame = new AttachedPictureFrame(this.mFlags);

			if (a is Metafile)
			{
				picFrame.MimeType = "image/x-bmp";
				picFrame.Description = "Windows Metafile";
			}
			else if (a is Bitmap bitmap)
			{
				picFrame.MimeType = "image/jpeg";
				picFrame.Description = "JPEG image";

				if (bitmap.RawFormat.Equals(ImageFormat.Png))
				{
					picFrame.MimeType = "image/png";
					picFrame.Description = "PNG image";
				}
				else if (bitmap.RawFormat.Equals(ImageFormat.Gif))
				{
					picFrame.MimeType = "image/gif";
					picFrame.Description = "GIF image";
				}
				else if (bitmap.RawFormat.Equals(ImageFormat.Exif))
				{
					picFrame.MimeType = "image/x-exif";
					picFrame.Description = "EXIF image";
				}
				else if (bitmap.RawFormat.Equals(ImageFormat.Icon))
				{
					picFrame.MimeType = "image/icon";
					picFrame.Description = "Icon image";
				}
				else if (bitmap.RawFormat.Equals(ImageFormat.Tiff))
				{
					picFrame.MimeType = "image/x-tiff";
					picFrame.Description = "TIFF image";
				}
				else if (bitmap.RawFormat.Equals(ImageFormat.Wmf))
				{
					picFrame.MimeType = "image/x-bmp";
					picFrame.Description = "Windows Metafile";
				}

				// IntPtr.Size is 4 in a 32-bit process; there the bitmap is re-encoded as PNG
				// through a MemoryStream, and otherwise ImageConverter produces the bytes.
				if (IntPtr.Size == 4)
				{
					//XP和以下系统有此问题
					MemoryStream imageStream = new MemoryStream();
					bitmap.Save(imageStream, ImageFormat.Png);
					imageStream.Flush();
                    picFrame.PictureData = imageStream.ToArray();
				}
				else
				{
                    var imgcnv = new ImageConverter();
                    picFrame.PictureData = (byte[])imgcnv.ConvertTo(bitmap, typeof(byte[]));
				}
            }

			return picFrame;
		}

		/// <summary>
		/// The frame's picture bytes as an image, or null when the frame holds none.
		/// </summary>
		private Image ConvertToImage(AttachedPictureFrame a)
		{
			// a.Picture is read only after the byte check, so frames without bytes never reach it.
			if (a.PictureData == null || a.PictureData.Length == 0) return null;
			return a.Picture;
		}

		#region "IDisposable Support"
		/// <summary>
		/// Only suppresses finalization; the stored images and frames are not disposed here.
		/// </summary>
		public void Dispose()
		{
			System.GC.SuppressFinalize(this);
		}
		#endregion
	}
}
