/*
 * Loads one media file's tag metadata and stream details into fields that callers read and edit
 * through plain properties, and can write those edits back. A load runs in order: LoadFormFile
 * opens the file through Taglib, then ReadExMP3Info copies text tags, cover pictures and the
 * ID3v1/ID3v2 tags, then ReadMediaInfo copies format, bitrate, duration and header offsets from
 * MediaInfo and hashes the file. The Taglib handle is kept in the object-typed tag field. Save
 * uses that handle and dispatches by extension to SaveToApple or SaveToMp3, and Dispose later
 * releases it. Every result is cached in fields, so the properties show only what the last load or
 * caller set.
 */
using System;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using quameVik.Taglib;
using quameVik.CoreImage;
using System.Security.Cryptography;
using System.Runtime.Serialization.Formatters.Binary;

namespace quameVik.CoreFoundation
{
    public partial class Mp3Info : IDisposable
    {
        /// <summary>
        /// Set true when the tag has text in Lyrics or GetLyrics returns text, even if the lyrics
        /// field itself stays null.
        /// </summary>
        private bool hasLyrics = false;
        private string album = null;
        private string albumArtist = null;
        private string artist = null;
        private string bpm = null;
        private string comment = null;
        private string lyrics = null;
        private string composer = null;
        private string diskCount = null;
        private string diskNumber = null;
        private string genre = null;
        /// <summary>
        /// Holds every embedded picture decoded during the last successful picture pass; a failed
        /// pass leaves the previous value in place.
        /// </summary>
        private AlbumImages albumImage = null;
        /// <summary>
        /// Zero-padded track number, or "00" when the tag reports no track count; see ReadExMP3Info
        /// for the rule.
        /// </summary>
        private string sort = null;
        private string title = null;
        private string trackCount = null;
        private string trackNumber = null;
        private string year = null;
        private int bitRate = 0;
        private double duration = 0;
        private int sampling = 0;
        private string soundTrack = null;
        private bool hasPictures = false;
        private string filePath = null;
        private string fileHash = null;
        private long fileSize = 0;
        private DateTime modifyDate;
        /// <summary>
        /// Stays null unless the file is an MPEG audio file carrying an ID3v2 tag.
        /// </summary>
        private Version id3Version;
        private ID3v1 mp3TagV1;
        private ID3v2 mp3TagV2;
        private MediaInfo mpegInfo = null;
        /// <summary>
        /// Holds the Taglib.File returned by Taglib.File.Create, typed as object; ReadExMP3Info and
        /// Dispose cast it back, and Save refuses to run while it is null.
        /// </summary>
        private object tag = null;
        private int videoWidth = 0;
        private int videoHeight = 0;
        /// <summary>
        /// These four values are copied from MediaInfo only for MP3, M4A, MP4 and M4P files and
        /// stay 0 for other types.
        /// </summary>
        private int mp3XingHead = 0;
        private int mp3Head = 0;
        private int mp3Begin = 0;
        private int mp3Tail = 0;
        private string itemPid = null;
        private string mp3DNA = null;
        private string mpegVersion = null;
        private string layerVersion = null;
        private string lameTag = null;
        /// <summary>
        /// Stays unknow until ReadMediaInfo finishes its extension check.
        /// </summary>
        private Media_Kind mediaKind = Media_Kind.unknow;

        /// <summary>
        /// Creates an empty instance with no file; tag stays null, so Save returns false until a
        /// file is assigned and loaded.
        /// </summary>
        public Mp3Info() 
        {
            
        }

        /// <summary>
        /// Loads the file with play time, the same as passing true to the two-argument constructor.
        /// </summary>
        public Mp3Info(String file)
        {
            LoadFormFile(file, true);
        }

        /// <summary>
        /// The loadPlayTime flag is passed through to the MediaInfo constructor.
        /// </summary>
        public Mp3Info(String file, bool loadPlayTime)
        {
            LoadFormFile(file, loadPlayTime);
        }

        /// <summary>
        /// Reloads from the stored filePath, so it reflects changes written to disk since the last
        /// load.
        /// </summary>
        public void Reload()
        {
            LoadFormFile(filePath, true);
        }

        public void Reload(bool loadPlayTime)
        {
            LoadFormFile(filePath, loadPlayTime);
        }

        /// <summary>
        /// Any previous ID3 tag objects are cleared first, so a reload does not mix old and new tag
        /// frames.
        /// </summary>
        private void LoadFormFile(string fileName, bool loadPlayTime)
        {
            if (mp3TagV1 != null) mp3TagV1.Clear();
            if (mp3TagV2 != null) mp3TagV2.Clear();

            // The path is stored before the try block, so Reload and Save still target this path
            // when loading fails.
            filePath = fileName;

            try
            {
                FileInfo info = new FileInfo(fileName);
                // When Taglib returns null, size, date, tags and media info are all skipped, and
                // the fields keep their earlier values.
                tag = Taglib.File.Create(filePath);
                if (tag != null)
                {
                    fileSize = info.Length;
                    modifyDate = info.LastWriteTime;
                    // Tag reading runs before ReadMediaInfo; an exception in either skips
                    // everything after it.
                    ReadExMP3Info(fileName);
                    ReadMediaInfo(fileName, loadPlayTime);
                }
            }
            catch
            {

            }

        }

        /// <summary>
        /// 读取夹制媒体的信息
        /// </summary>
        /// <param name="fileName"></param>
        private void ReadExMP3Info(string fileName)
        {
            try
            {
                // Multi-value fields such as performers, genres and composers are joined with
                // commas, so two performers "A" and "B" become "A,B".
                Taglib.Tag t = ((Taglib.File)tag).Tag;
                title = t.Title;
                artist = String.Join(",", t.Performers);
                album = t.Album;
                genre = String.Join(",", t.Genres);
                comment = t.Comment;
                composer = String.Join(",", t.Composers);
                // Example: Track 3 with TrackCount 12 gives "3" padded to "03"; with TrackCount 0
                // the empty string pads to "00", whatever Track holds.
                sort = (t.TrackCount > 0 ? t.Track.ToString() : "").PadLeft(2, '0');
                trackCount = t.TrackCount.ToString();
                trackNumber = t.Track.ToString();
                // Numeric tag values are kept as decimal strings, so a value the tag reports as
                // zero is stored as "0" rather than null.
                year = t.Year.ToString();
                diskNumber = t.Disc.ToString();
                diskCount = t.DiscCount.ToString();
                // The ID3v2 version is read only for an MPEG audio file that has an ID3v2 tag.
                Taglib.Mpeg.AudioFile mpegFile = tag as Taglib.Mpeg.AudioFile;
                if (mpegFile != null && mpegFile.ID3v2Tag != null) id3Version = new Version(mpegFile.ID3v2Tag.Version, 0);
                bpm = t.BeatsPerMinute.ToString();
                // The lyrics field always takes t.Lyrics, so when only GetLyrics found text,
                // HasLyrics is true while Lyrics may be null or empty.
                if (((!string.IsNullOrEmpty(t.Lyrics)) && (t.Lyrics.Length > 0)) || (!string.IsNullOrEmpty(t.GetLyrics())))
                {
                    lyrics = t.Lyrics;
                    hasLyrics = true;
                }
                else hasLyrics = false;
                hasPictures = t.Pictures.Length > 0;
                if (hasPictures)
                {
                    try
                    {
                        // Each picture's raw bytes go to a fresh temp file, then ImageBox loads
                        // them and toImage converts them to an Image; the ImageBox is disposed
                        // after conversion while the converted image is kept.
                        Picture[] pictures = new Picture[t.Pictures.Length];
                        for (int i = 0; i < t.Pictures.Length; i++)
                        {
                            IPicture frameInfo = t.Pictures[i];
                            string savePath = AppPath.GetFileTempPath();
                            ImageBox bitmap = null;
                            FileStream stream = new FileStream(savePath, FileMode.Create, FileAccess.Write);
                            stream.Write(frameInfo.Data.Data, 0, frameInfo.Data.Data.Length);
                            stream.Close();
                            bitmap = new ImageBox(savePath);
                            pictures[i] = new Picture
                            {
                                Bitmap = bitmap.toImage(),
                                MimeType = frameInfo.MimeType
                            };
                            bitmap.Dispose();
                        }
                        // The AlbumImages collection is built only after every picture decodes, so
                        // one bad picture means albumImage is not updated at all.
                        AlbumImages albums = new AlbumImages();
                        foreach (Picture picture in pictures)
                        {
                            albums.Add(picture.Bitmap);
                        }
                        albumImage = albums;
                    }
                    catch
                    {
                    }
                }
                // New tag objects are always created, even for non-MPEG files; they are filled
                // only when the matching tag type exists on the MPEG file.
                mp3TagV1 = new ID3v1();
                if (mpegFile != null && mpegFile.GetTag(Taglib.TagTypes.Id3v1) != null)
                {
                    mp3TagV1.Parse(mpegFile);
                }


                mp3TagV2 = new ID3v2();
                if (mpegFile != null && mpegFile.GetTag(Taglib.TagTypes.Id3v2) != null)
                {
                    mp3TagV2.Parse(mpegFile);
                }
            }
            catch (Exception ex)
            {
                // The file name becomes the message and the original error the inner exception;
                // LoadFormFile then discards it.
                throw new Exception(fileName, ex);
            }
        }
        /// <summary>
        /// 读取媒体的信息
        /// </summary>
        /// <param name="fileName"></param>
        /// <param name="loadPlayTime"></param>
        private void ReadMediaInfo(string fileName, bool loadPlayTime)
        {
            try
            {
                // The MediaInfo instance is kept in mpegInfo and released in Dispose.
                mpegInfo = new MediaInfo(fileName, loadPlayTime);

                //计算文件哈希值
                fileHash = GetHash(fileName);

                //取得歌曲类型
                if (mpegInfo.Extension == "MOV" || mpegInfo.Extension == "MP4")
                {
                    // MOV and MP4 count as movies and get video dimensions; every other extension,
                    // including M4A, is labelled music.
                    mediaKind = Media_Kind.movie;
                    videoWidth = mpegInfo.VideoWidth;
                    videoHeight = mpegInfo.VideoHeight;
                }
                else mediaKind = Media_Kind.music;

                //读取MP3头信息
                if (mpegInfo.Extension == "MP3" || mpegInfo.Extension == "M4A" || mpegInfo.Extension == "MP4" || mpegInfo.Extension == "M4P")
                {
                    //读取MPEG的详细信息
                    mpegVersion = mpegInfo.MpegVersion;
                    // MPEG header fields are read for all four extensions, then overwritten for
                    // the MP4-family ones below.
                    layerVersion = mpegInfo.LayerVersion;
                    lameTag = mpegInfo.LameTag;
                    bitRate = mpegInfo.BitRate;
                    duration = mpegInfo.Duration;
                    sampling = mpegInfo.Sampling;
                    // Only the exact value "Stereo" is replaced by the Chinese two-channel label;
                    // any other value is copied unchanged.
                    soundTrack = (mpegInfo.SoundTrack == "Stereo" ? "双声道" : mpegInfo.SoundTrack);
                    if (mpegInfo.Extension == "M4A" || mpegInfo.Extension == "MP4" || mpegInfo.Extension == "M4P")
                    {
                        // For M4A, MP4 and M4P the audio-stream values replace the MPEG header
                        // values, and the channel label comes from the channel count: 2 or more
                        // gives the two-channel label, fewer gives the one-channel label.
                        sampling = mpegInfo.SampleRate;
                        bitRate = mpegInfo.AudioBitrate;
                        soundTrack = (mpegInfo.AudioChannelCount >= 2 ? "双声道" : "单声道");
                    }
                    // These offsets are copied for all four extensions, including the non-MP3
                    // ones, exactly as MediaInfo reports them.
                    mp3XingHead = mpegInfo.Mp3XingHead;
                    mp3Head = mpegInfo.Head;
                    mp3Begin = mpegInfo.Mp3Begin;
                    mp3Tail = mpegInfo.Tail;
                }
            }
            catch (Exception ex)
            {
                // Like ReadExMP3Info, the file name becomes the message, and LoadFormFile swallows
                // the exception.
                throw new Exception(fileName, ex);
            }

        }


        /// <summary>
        /// 保存标签
        /// </summary>
        /// <returns></returns>
        public bool Save()
        {
            // Saves in place by passing the loaded path to the overload below.
            if (Save(filePath)) return true;
            return false;
        }

        /// <summary>
        /// 另存标签到文件
        /// </summary>
        /// <param name="savePath"></param>
        /// <returns></returns>
        public bool Save(string savePath)
        {
            // With no loaded Taglib handle there is nothing to write, so the method fails before
            // touching the disk.
            if (tag == null) return false;
            try
            {
                // Paths are compared case-insensitively; a different target first gets a copy of
                // the source, and File.Copy without overwrite throws when the target exists, which
                // the catch turns into false.
                if (savePath.ToLower() != filePath.ToLower())
                {
                    System.IO.File.Copy(filePath, savePath);
                }

                bool result = false;
                // Extensions are compared in upper case with the dot, so ".mp4" and ".MP4" both go
                // to SaveToApple; any other extension leaves result false.
                string extension = new FileInfo(savePath).Extension.ToUpper();
                if (extension == ".MOV" || extension == ".MP4" || extension == ".M4A")
                {
                    result = SaveToApple(savePath);
                }
                else if (extension == ".MP3")
                {
                    result = SaveToMp3(savePath);
                }

                // The hash is recomputed from filePath, the loaded file, not from savePath, and
                // this happens even when no writer ran.
                ComputeHash_MD5();

                return result;
            }
            catch
            {
                // Any failure during copy, write or hashing becomes false, with no exception
                // reaching the caller.
                return false;
            }

        }

        /// <summary>
        /// 添加新的初始者到数组中
        /// </summary>
        /// <param name="source"></param>
        /// <param name="addValue"></param>
        /// <returns></returns>
        private string[] UpdateVersions(string[] source, String addValue)
        {
            // Returns the same array instance when the value is already present; otherwise it
            // builds a copy one longer. Example: ["a","b"] with "c" gives ["a","b","c"], and with
            // "a" gives the original array.
            for (int i = 0; i < source.Length; i++)
            {
                if (source[i] == addValue)
                {
                    return source;
                }
            }

            string[] result = new string[source.Length + 1];
            for (int i = 0; i < source.Length; i++)
            {
                result[i] = source[i];
            }

            result[source.Length] = addValue;
            return result;
        }

        private Picture[] GetPictures(IPicture[] srcPictures, Image addImage)
        {
            // Each existing entry is cast to Picture, so an IPicture of another type throws here.
            if (srcPictures.Length > 0)
            {
                Picture[] newPictures = new Picture[srcPictures.Length + 1];
                for (int i = 0; i < srcPictures.Length; i++)
                {
                    newPictures[i] = ((Picture)srcPictures[i]);
                }

                // The new entry clones the first picture, so it inherits that picture's other
                // settings, such as its MIME type, and only its Bitmap is replaced.
                newPictures[srcPictures.Length] = (Picture)((Picture)srcPictures[0]).Clone();
                newPictures[srcPictures.Length].Bitmap = addImage;

                return newPictures;
            }

            // With no source pictures the result holds just one new Picture that has only its
            // Bitmap set.
            Picture pic = new Picture();
            pic.Bitmap = addImage;

            return new Picture[] { pic };
        }

        private string GetHash(string filename)
        {
            // The file is opened read-only with FileShare.Read, so other readers can keep it open
            // while it is hashed.
            using (FileStream filestream = new FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                filestream.Position = 0L;
                MD5CryptoServiceProvider md5Hasher = new MD5CryptoServiceProvider();
                byte[] hashBytes = md5Hasher.ComputeHash(filestream);
                // BitConverter gives dash-separated upper-case hex; stripping dashes and
                // lower-casing yields a 32-character MD5 string.
                return BitConverter.ToString(hashBytes).Replace("-", "").ToLower();
            }
        }

        public string Title { get { return title; } set { title = value; } }

        public string Artist { get { return artist; } set { artist = value; } }

        public string AlbumArtist { get { return albumArtist; } set { albumArtist = value; } }

        /// <summary>
        /// Sort is filled from the tag on load; setting it here changes only the cached value.
        /// </summary>
        public string Sort { get { return sort; } set { sort = value; } }

        public string Album { get { return album; } set { album = value; } }

        public string Genre { get { return genre; } set { genre = value; } }
        /// <summary>
        /// RawFormat is tested against each known format in turn; an image whose format matches
        /// none of them falls back to Jpeg.
        /// </summary>
        private ImageFormat GetImageFormat(Image image)
        {
            if (ImageFormat.Jpeg.Equals(image.RawFormat))
            {
                return ImageFormat.Jpeg;
            }
            if (ImageFormat.Bmp.Equals(image.RawFormat))
            {
                return ImageFormat.Bmp;
            }
            if (ImageFormat.Png.Equals(image.RawFormat))
            {
                return ImageFormat.Png;
            }
            if (ImageFormat.Emf.Equals(image.RawFormat))
            {
                return ImageFormat.Emf;
            }
            if (ImageFormat.Exif.Equals(image.RawFormat))
            {
                return ImageFormat.Exif;
            }
            if (ImageFormat.Gif.Equals(image.RawFormat))
            {
                return ImageFormat.Gif;
            }
            if (ImageFormat.Icon.Equals(image.RawFormat))
            {
                return ImageFormat.Icon;
            }
            if (ImageFormat.Tiff.Equals(image.RawFormat))
            {
                return ImageFormat.Tiff;
            }
            return ImageFormat.Jpeg;

        }

        public string Comment
        {
            get
            {
                return comment;
            }
            set
            {
                comment = value;
            }
        }

        public string Lyrics
        {
            get
            {
                return lyrics;
            }
            set
            {
                lyrics = value;
            }
        }

        public AlbumImages AlbumImage
        {
            get
            {
                return albumImage;
            }
            set
            {
                albumImage = value;
            }
        }

        public string Year
        {
            get
            {
                return year;
            }
            set
            {
                year = value;
            }
        }

        public string Composer
        {
            get
            {
                return composer;
            }
            set
            {
                composer = value;
            }
        }

        public string TrackNumber
        {
            get
            {
                return trackNumber;
            }
            set
            {
                trackNumber = value;
            }
        }

        public string TrackCount
        {
            get
            {
                return trackCount;
            }
            set
            {
                trackCount = value;
            }
        }

        public string DiskNumber
        {
            get
            {
                return diskNumber;
            }
            set
            {
                diskNumber = value;
            }
        }

        public string DiskCount
        {
            get
            {
                return diskCount;
            }
            set
            {
                diskCount = value;
            }
        }

        public string BPM
        {
            get { return bpm; }
            set { bpm = value; }
        }

        public bool HasLyrics
        {
            get
            {
                return hasLyrics;
            }
            set
            {
                hasLyrics = value;
            }
        }

        public bool HasPictures
        {
            get
            {
                return hasPictures;
            }
            set
            {
                hasPictures = value;
            }
        }

        public string MpegVersion
        {
            get { return mpegVersion; }
            set { mpegVersion = value; }
        }

        public string LayerVersion
        {
            get { return layerVersion; }
            set { layerVersion = value; }
        }

        public string LameTag
        {
            get { return lameTag; }
            set { lameTag = value; }
        }

        /// <summary>
        /// 取得歌曲比特率
        /// </summary>
        public int BitRate
        {
            get
            {
                return bitRate;
            }
            set
            {
                bitRate = value;
            }
        }

        /// <summary>
        /// 取得歌曲播放时间
        /// </summary>
        public double Duration
        {
            // Duration and Sampling come from MediaInfo only for MP3, M4A, MP4 and M4P files and
            // stay 0 otherwise.
            get { return duration; }
            set { duration = value; }
        }

        /// <summary>
        /// 歌曲的采样比率
        /// </summary>
        public int Sampling
        {
            get { return sampling; }
            set { sampling = value; }
        }

        /// <summary>
        /// Holds either a channel label set during load or any text a caller assigns.
        /// </summary>
        public string SoundTrack
        {
            get
            {
                return soundTrack;
            }
            set
            {
                soundTrack = value;
            }
        }

        public int Mp3XingHead
        {
            get { return mp3XingHead; }
            set { mp3XingHead = value; }
        }

        public int Mp3Head
        {
            get { return mp3Head; }
            set { mp3Head = value; }
        }

        public int Mp3Begin
        {
            get { return mp3Begin; }
            set { mp3Begin = value; }
        }

        public int Mp3Tail
        {
            get { return mp3Tail; }
            set { mp3Tail = value; }
        }

        public string Mp3DNA
        {
            get { return mp3DNA; }
            set { mp3DNA = value; }
        }

        public Media_Kind MediaKind
        {
            get
            {
                return mediaKind;
            }
            set
            {
                mediaKind = value;
            }
        }

        public string FilePath
        {
            get
            {
                return filePath;
            }
            set
            {
                filePath = value;
            }
        }

        /// <summary>
        /// Set from the file contents on load and refreshed after Save, always from filePath.
        /// </summary>
        public string FileHash
        {
            get
            {
                return fileHash;
            }
            set
            {
                fileHash = value;
            }
        }

        public long FileSize
        {
            get
            {
                return fileSize;
            }
            set
            {
                fileSize = value;
            }
        }

        public DateTime ModifyDate
        {
            get
            {
                return modifyDate;
            }
            set
            {
                modifyDate = value;
            }
        }

        /// <summary>
        /// Null unless the last load found an ID3v2 tag on an MPEG audio file.
        /// </summary>
        public Version ID3Version
        {
            get
            {
                return id3Version;
            }
            set
            {
                id3Version = value;
            }
        }
        public ID3v1 Mp3TagV1
        {
            get
            {
                return mp3TagV1;
            }
            set
            {
                mp3TagV1 = value;
            }
        }

        public ID3v2 Mp3TagV2
        {
            get
            {
                return mp3TagV2;
            }
            set
            {
                mp3TagV2 = value;
            }
        }

        public MediaInfo MpegInfo
        {
            get
            {
                return mpegInfo;
            }
            set
            {
                mpegInfo = value;
            }
        }

        /// <summary>
        /// Replacing this value changes what Save writes through and what Dispose casts to
        /// Taglib.File.
        /// </summary>
        public object Tag
        {
            get
            {
                return tag;
            }
            set
            {
                tag = value;
            }
        }

        public int VideoWidth
        {
            get
            {
                return videoWidth;
            }
            set
            {
                videoWidth = value;
            }
        }

        public int VideoHeight
        {
            get
            {
                return videoHeight;
            }
            set
            {
                videoHeight = value;
            }
        }

        public String ItemPid
        {
            get { return itemPid; }
            set { itemPid = value; }
        }

        /// <summary>
        /// Does nothing when filePath no longer exists, and leaves fileHash at its previous value
        /// in that case.
        /// </summary>
        private void ComputeHash_MD5()
        {
            if (System.IO.File.Exists(filePath))
            {
                // Uses the same hashing steps as GetHash, but stores the result in fileHash
                // instead of returning it.
                using (var stream = new FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read))
                {
                    stream.Position = 0L;

                    MD5CryptoServiceProvider md5Hasher = new MD5CryptoServiceProvider();
                    var hashBytes = md5Hasher.ComputeHash(stream);
                    fileHash = BitConverter.ToString(hashBytes).Replace("-", "").ToLower();
                }
            }
        }

        /// <summary>
        /// Releases the Taglib handle, the MediaInfo and both ID3 tag objects, skipping any that
        /// were never created.
        /// </summary>
        public virtual void Dispose()
        {

            // The cast assumes tag holds a Taglib.File, as set by LoadFormFile.
            if (tag != null)
            {
                ((Taglib.File)tag).Dispose();
            }

            if (mpegInfo != null)
            {
                mpegInfo.Dispose();
            }

            if (mp3TagV1 != null)
            {
                mp3TagV1.Dispose();
            }

            if (mp3TagV2 != null)
            {
                mp3TagV2.Dispose();
            }
        }
    }
}
