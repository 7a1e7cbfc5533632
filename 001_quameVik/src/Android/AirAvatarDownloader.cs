using System;
using System.Drawing;
using System.IO;
using System.Net;

namespace quameVik.Android
{
    /// <summary>Downloads the signed-in user's avatar to its file on this PC and reads it back.</summary>
    public class AirAvatarDownloader
    {
        private readonly AirUser mUser;

        public event EventHandler Completed;
        public event EventHandler<AirFileArgs> Downloaded;

        public AirAvatarDownloader(AirUser user)
        {
            mUser = user;
        }

        /// <summary>Fetches the avatar's URL into its local file, raising Downloaded and then Completed.</summary>
        public void Download()
        {
            AirAvatar avatar = mUser.AvatarInfo;
            try
            {
                if (avatar != null && !string.IsNullOrEmpty(avatar.URL) && !string.IsNullOrEmpty(avatar.LocalImgPath))
                {
                    Directory.CreateDirectory(Path.GetDirectoryName(avatar.LocalImgPath));
                    using (WebClient client = new WebClient())
                        client.DownloadFile(avatar.URL, avatar.LocalImgPath);
                    Downloaded?.Invoke(this, new AirFileArgs(avatar.LocalImgPath));
                }
            }
            finally
            {
                Completed?.Invoke(this, EventArgs.Empty);
            }
        }

        /// <summary>The picture in stream, or in the avatar's local file when stream is null.</summary>
        public Image ReadContentFromStream(Stream stream)
        {
            if (stream != null)
                return Image.FromStream(stream);
            AirAvatar avatar = mUser.AvatarInfo;
            if (avatar == null || string.IsNullOrEmpty(avatar.LocalImgPath) || !File.Exists(avatar.LocalImgPath))
                return null;
            using (FileStream file = File.OpenRead(avatar.LocalImgPath))
                return new Bitmap(Image.FromStream(file));
        }
    }
}
