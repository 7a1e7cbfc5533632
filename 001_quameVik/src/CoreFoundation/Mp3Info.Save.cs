using System;
using System.Collections.Generic;
using System.Drawing;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Writing the edited tag values back to a file (through TagLibSharp).
    /// </summary>
    public partial class Mp3Info
    {
        /// <summary>
        /// Writes the tags to an MP4-family file (MOV, MP4, M4A).
        /// </summary>
        private bool SaveToApple(string savePath)
        {
            return SaveTags(savePath);
        }

        /// <summary>
        /// Writes the tags to an MP3 file (its ID3v2 tag, and the ID3v1 tag when it has one).
        /// </summary>
        private bool SaveToMp3(string savePath)
        {
            return SaveTags(savePath);
        }

        private bool SaveTags(string savePath)
        {
            using (TagLib.File file = TagLib.File.Create(savePath))
            {
                TagLib.Tag t = file.Tag;
                t.Title = title;
                t.Performers = SplitList(artist);
                t.AlbumArtists = SplitList(albumArtist);
                t.Album = album;
                t.Genres = SplitList(genre);
                t.Comment = comment;
                t.Composers = SplitList(composer);
                t.Lyrics = lyrics;
                t.Track = ToUInt(trackNumber);
                t.TrackCount = ToUInt(trackCount);
                t.Disc = ToUInt(diskNumber);
                t.DiscCount = ToUInt(diskCount);
                t.Year = ToUInt(year);
                t.BeatsPerMinute = ToUInt(bpm);
                if (albumImage != null)
                {
                    List<TagLib.IPicture> pictures = new List<TagLib.IPicture>();
                    foreach (KeyValuePair<string, Image> item in albumImage.Pictures)
                    {
                        if (item.Value == null) continue;
                        Taglib.Picture picture = new Taglib.Picture();
                        picture.Bitmap = item.Value;
                        picture.Type = TagLib.PictureType.FrontCover;
                        pictures.Add(picture);
                    }
                    t.Pictures = pictures.ToArray();
                }
                file.Save();
            }
            return true;
        }

        private static string[] SplitList(string value)
        {
            if (string.IsNullOrEmpty(value)) return new string[0];
            return value.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        }

        private static uint ToUInt(string value)
        {
            uint result;
            return uint.TryParse(value, out result) ? result : 0;
        }
    }
}
