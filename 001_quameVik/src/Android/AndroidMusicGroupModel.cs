/*
 * Models artist and album groups for Android music as plain property bags over private fields.
 * MusicAlbumGroup.FromJson is the one method that fills in data. It reads six named entries from a
 * JsonObject row and copies them into a new album group. It leaves the image unset, so Hasart
 * starts out false. FromJson never reads its AndroidDevice argument. Each class's static
 * constructor calls the same external initializer, and the remaining static helpers return
 * constants or do nothing.
 */
namespace quameVik.Android
{
    using System.Runtime.CompilerServices;

    using quameVik.CoreFoundation;

    /// <summary>
    /// Pairs an artist id with a name. Until they are set, the id is 0 and the name is null.
    /// </summary>
    public sealed class ArtistGroup
    {
        private int _artistId;
        private string _artistName;
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ArtistGroup()
        {
        }

    public int ArtistID
    {
[MethodImpl(MethodImplOptions.NoInlining)]
        get
        {
            return this._artistId;
        }
[MethodImpl(MethodImplOptions.NoInlining)]
        set
        {
            this._artistId = value;
        }
    }

    public string ArtistName
    {
[MethodImpl(MethodImplOptions.NoInlining)]
        get
        {
            return this._artistName;
        }
[MethodImpl(MethodImplOptions.NoInlining)]
        set
        {
            this._artistName = value;
        }
    }

        /// <summary>
        /// Does nothing, so it clears neither static nor instance state.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void Reset()
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsReady()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsEnabled()
        {
            return true;
        }

/// <summary>
/// Runs once before ArtistGroup is first used and calls the external initializer.
/// </summary>
static ArtistGroup()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}

    /// <summary>
    /// Album record that FromJson or direct property sets fill in. The path and the image are held
    /// separately, so setting Albumpath never loads or changes AlbumImage.
    /// </summary>
    public sealed class MusicAlbumGroup
    {
        private int _albumId;
        private int _artistId;
        private string _artistName;
        private string _albumName;
        private string _albumPath;
        private System.Drawing.Image _albumImage;
        private int _songs;
        [MethodImpl(MethodImplOptions.NoInlining)]
        public MusicAlbumGroup()
        {
        }

        public int AlbumID
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._albumId;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._albumId = value;
            }
        }

        public int ArtistID
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._artistId;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._artistId = value;
            }
        }

        public string ArtistName
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._artistName;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._artistName = value;
            }
        }

        public string AlbumName
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._albumName;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._albumName = value;
            }
        }

        /// <summary>
        /// Keeps the album_art string exactly as given. Nothing here checks that it is a path or
        /// that it points to an existing file.
        /// </summary>
        public string Albumpath
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._albumPath;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._albumPath = value;
            }
        }

        /// <summary>
        /// Setting null here turns Hasart back to false.
        /// </summary>
        public System.Drawing.Image AlbumImage
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._albumImage;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._albumImage = value;
            }
        }

        /// <summary>
        /// True exactly when an image object is assigned. A non-empty Albumpath alone still leaves
        /// it false.
        /// </summary>
        public bool Hasart
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return ((this._albumImage == null) == false);
            }
        }

        /// <summary>
        /// Copied from number_of_songs without any range check, so a negative or zero count passes
        /// through as is.
        /// </summary>
        public int Songs
        {
[MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this._songs;
            }
[MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this._songs = value;
            }
        }
        /// <summary>
        /// Builds a new group on each call, so repeated calls on the same row give distinct
        /// objects. Each entry is fetched by a fixed key and read through IntegerValue or
        /// StringValue, with no null or type check in this method.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static MusicAlbumGroup FromJson(JsonObject objItem, AndroidDevice dev)
        {
            MusicAlbumGroup musicAlbumGroup = new MusicAlbumGroup();
            // For a row with _id 12 and artist_id 4, AlbumID becomes 12 and ArtistID becomes 4.
            // The two ids are independent, so nothing ties the album to an ArtistGroup.
            musicAlbumGroup.AlbumID = objItem.GetEntry("_id").IntegerValue;
            musicAlbumGroup.ArtistID = objItem.GetEntry("artist_id").IntegerValue;
            musicAlbumGroup.AlbumName = objItem.GetEntry("album").StringValue;
            // number_of_songs feeds Songs. With a value of 10 in the row, Songs is 10.
            musicAlbumGroup.Songs = objItem.GetEntry("number_of_songs").IntegerValue;
            musicAlbumGroup.ArtistName = objItem.GetEntry("artist").StringValue;
            // album_art fills only Albumpath. AlbumImage stays null, so Hasart is false on every
            // freshly built group.
            musicAlbumGroup.Albumpath = objItem.GetEntry("album_art").StringValue;
            return musicAlbumGroup;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void Release(object value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsReady()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsEnabled()
        {
            return true;
        }

        /// <summary>
        /// ReadInt returns 0, and GetText and ReadText return null, for any input.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt(object source)
        {
            return 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetText(int id)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReadText(object source)
        {
            return null;
        }

        /// <summary>
        /// Returns null for any source and key. FromJson calls the JsonObject's own GetEntry, not
        /// this static one.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetEntry(object source, object key)
        {
            return null;
        }

        /// <summary>
        /// WriteText, WriteInt and WriteSecondInt discard their value and change nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteText(object target, object value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteInt(object target, int value)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteSecondInt(object target, int value)
        {
        }

/// <summary>
/// Runs once before MusicAlbumGroup is first used and calls the external initializer.
/// </summary>
static MusicAlbumGroup()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}
}
