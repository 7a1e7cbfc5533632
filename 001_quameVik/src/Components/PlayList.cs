/*
 * Defines event-argument classes that carry the old and new values of a player's position,
 * download progress, media URL, playlist name, open state and play state, plus carriers for an
 * index, a URL, and a URL with a duration. Playlist keeps an ordered list of URLs and, in Shuffer
 * mode, a parallel list of random GUID strings, with each GUID paired with the URL at the same
 * position. Add and Insert add a GUID only while the type is Shuffer, and Remove drops the GUID at
 * the removed URL's position. Sorting the GUID strings gives a random order, and the shuffle
 * lookups report where a neighbouring entry's GUID falls in that sorted order.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using WMPLib;

namespace quameVik.Components
{
    /// <summary>
    /// Playback position before and after a change; the parameterless constructor leaves both at 0
    /// until the setters are used.
    /// </summary>
    public class MediaPlayPositionChangedEventArgs : EventArgs
    {
        private double oldPosition;
        private double newPosition;

        public double OldPosition
        {
            get { return oldPosition; }
            set { oldPosition = value; }
        }

        public double NewPosition
        {
            get { return newPosition; }
            set { newPosition = value; }
        }

        public MediaPlayPositionChangedEventArgs()
        {

        }

        public MediaPlayPositionChangedEventArgs(double oldPosition, double newPosition)
        {
            this.oldPosition = oldPosition;
            this.newPosition = newPosition;
        }
    }

    /// <summary>
    /// Download progress before and after a change, as whole numbers that default to 0.
    /// </summary>
    public class MediaDownloadProgressChangedEventArgs : EventArgs
    {
        private int oldDownloadProgress;
        private int newDownloadProgress;

        public int OldDownloadProgress
        {
            get { return oldDownloadProgress; }
            set { oldDownloadProgress = value; }
        }

        public int NewDownloadProgress
        {
            get { return newDownloadProgress; }
            set { newDownloadProgress = value; }
        }

        public MediaDownloadProgressChangedEventArgs()
        {

        }

        public MediaDownloadProgressChangedEventArgs(int oldDownloadProgress, int newDownloadProgress)
        {
            this.oldDownloadProgress = oldDownloadProgress;
            this.newDownloadProgress = newDownloadProgress;
        }
    }

    /// <summary>
    /// Media URLs before and after a change; either stays null if built with the empty constructor
    /// and never set.
    /// </summary>
    public class MediaChangedEventArgs : EventArgs
    {
        private string oldMediaUrl;
        private string newMediaUrl;

        public string OldMediaUrl
        {
            get { return oldMediaUrl; }
            set { oldMediaUrl = value; }
        }

        public string NewMediaUrl
        {
            get { return newMediaUrl; }
            set { newMediaUrl = value; }
        }

        public MediaChangedEventArgs()
        {

        }

        public MediaChangedEventArgs(string oldMediaUrl, string newMediaUrl)
        {
            this.oldMediaUrl = oldMediaUrl;
            this.newMediaUrl = newMediaUrl;
        }
    }

    /// <summary>
    /// Playlist names before and after a change.
    /// </summary>
    public class MediaPlaylistChangedEventArgs : EventArgs
    {
        private string oldPlaylistName;
        private string newPlaylistName;

        public string OldPlaylistName
        {
            get { return oldPlaylistName; }
            set { oldPlaylistName = value; }
        }

        public string NewPlaylistName
        {
            get { return newPlaylistName; }
            set { newPlaylistName = value; }
        }

        public MediaPlaylistChangedEventArgs()
        {

        }

        public MediaPlaylistChangedEventArgs(string oldPlaylistName, string newPlaylistName)
        {
            this.oldPlaylistName = oldPlaylistName;
            this.newPlaylistName = newPlaylistName;
        }
    }

    /// <summary>
    /// WMPLib open states before and after a change.
    /// </summary>
    public class MediaOpenStateChangedEventArgs : EventArgs
    {
        private WMPOpenState oldOpenState;
        private WMPOpenState newOpenState;

        public WMPOpenState OldOpenState
        {
            get { return oldOpenState; }
            set { oldOpenState = value; }
        }

        public WMPOpenState NewOpenState
        {
            get { return newOpenState; }
            set { newOpenState = value; }
        }

        public MediaOpenStateChangedEventArgs()
        {

        }

        public MediaOpenStateChangedEventArgs(WMPOpenState oldOpenState, WMPOpenState newOpenState)
        {
            this.oldOpenState = oldOpenState;
            this.newOpenState = newOpenState;
        }
    }

    /// <summary>
    /// WMPLib play states before and after a change.
    /// </summary>
    public class MediaPlayStateChangedEventArgs : EventArgs
    {
        private WMPPlayState oldPlayState;
        private WMPPlayState newPlayState;

        public WMPPlayState OldPlayState
        {
            get { return oldPlayState; }
            set { oldPlayState = value; }
        }

        public WMPPlayState NewPlayState
        {
            get { return newPlayState; }
            set { newPlayState = value; }
        }

        public MediaPlayStateChangedEventArgs()
        {

        }

        public MediaPlayStateChangedEventArgs(WMPPlayState oldPlayState, WMPPlayState newPlayState)
        {
            this.oldPlayState = oldPlayState;
            this.newPlayState = newPlayState;
        }
    }

    /// <summary>
    /// Carries a single play index.
    /// </summary>
    public class MediaIndexEventArgs : EventArgs
    {
        private int playIndex;

        public int PlayIndex
        {
            get { return playIndex; }
            set { playIndex = value; }
        }

        public MediaIndexEventArgs()
        {

        }

        public MediaIndexEventArgs(int playIndex)
        {
            this.playIndex = playIndex;
        }
    }

    /// <summary>
    /// Carries a single media URL.
    /// </summary>
    public class MediaUrlEventArgs : EventArgs
    {
        private string playUrl;

        public string PlayUrl
        {
            get { return playUrl; }
            set { playUrl = value; }
        }

        public MediaUrlEventArgs()
        {

        }

        public MediaUrlEventArgs(string playUrl)
        {
            this.playUrl = playUrl;
        }
    }

    /// <summary>
    /// Carries a media URL together with a play duration.
    /// </summary>
    public class MediaPlayTimeEventArgs : EventArgs
    {
        private string playUrl;
        private double playDuration;

        public string PlayUrl
        {
            get { return playUrl; }
            set { playUrl = value; }
        }

        public double PlayDuration
        {
            get { return playDuration; }
            set { playDuration = value; }
        }

        public MediaPlayTimeEventArgs()
        {

        }

        public MediaPlayTimeEventArgs(string playUrl, double playDuration)
        {
            this.playUrl = playUrl;
            this.playDuration = playDuration;
        }
    }

    /// <summary>
    /// Ordered list of media URLs with an optional random play order kept as GUID strings alongside
    /// it.
    /// </summary>
    public class Playlist
    {
        /// <summary>
        /// Backing delegate for PlayListCountChange; the custom add and remove accessors combine
        /// handlers into this field.
        /// </summary>
        private EventHandler onPlayListCountChange;
        WMPPlayer player;
        /// <summary>
        /// URLs in playlist order; Urls, Count, GetItem and GetIndex all read this list.
        /// </summary>
        List<string> sessionHistory;
        string playlistName;
        PlaylistType playlistType;
        /// <summary>
        /// One random GUID string per URL at the same position, filled only in Shuffer mode;
        /// ranking these strings in sorted order gives the shuffle order.
        /// </summary>
        List<string> shufferHistory;

        public event EventHandler PlayListCountChange
        {
            add { onPlayListCountChange += value; }
            remove { onPlayListCountChange -= value; }
        }

        public string Name
        {
            get { return playlistName; }
            set { playlistName = value; }
        }

        /// <summary>
        /// Exposed as object; the setter casts back to PlaylistType, so assigning a value of any
        /// other type throws InvalidCastException.
        /// </summary>
        public object Type
        {
            get { return playlistType; }
            set { playlistType = (PlaylistType)value; }
        }

        public string[] Urls
        {
            // ToArray builds a new array, so changing it does not change the playlist.
            get { return sessionHistory.ToArray(); }
        }

        public int Count
        {
            get { return sessionHistory.Count; }
        }

        /// <summary>
        /// Playlists built this way start as type All, so no GUIDs are created until the type is
        /// Shuffer.
        /// </summary>
        public Playlist(string playlistName, WMPPlayer player)
        {
            sessionHistory = new List<string>();
            shufferHistory = new List<string>();
            this.playlistName = playlistName;
            this.player = player;
            playlistType = PlaylistType.All;
        }

        public Playlist(string playlistName, WMPPlayer player, PlaylistType type)
        {
            sessionHistory = new List<string>();
            shufferHistory = new List<string>();
            this.playlistName = playlistName;
            this.player = player;
            this.playlistType = type;
        }

        /// <summary>
        /// Duplicate URLs are allowed; in Shuffer mode each appended URL, duplicate or not, gets
        /// its own fresh GUID at the end so position i of both lists stays paired.
        /// </summary>
        public void Add(string url)
        {
            sessionHistory.Add(url);

            if (PlaylistType.Shuffer == playlistType)
            {
                shufferHistory.Add(Guid.NewGuid().ToString());
            }
        }

        public void Insert(int index, string url)
        {
            // Null or empty URLs are ignored without error.
            if (!string.IsNullOrEmpty(url))
            {
                // An index at or past the end appends instead; for example, index 10 on a
                // three-item list adds the URL at position 3.
                if (sessionHistory.Count > index)
                {
                    sessionHistory.Insert(index, url);
                }
                else
                {
                    sessionHistory.Add(url);
                }

                if (PlaylistType.Shuffer == playlistType)
                {
                    // Math.Min clamps the GUID position the same way, so it lands beside the URL
                    // it belongs to.
                    shufferHistory.Insert(Math.Min(index, shufferHistory.Count), Guid.NewGuid().ToString());
                }
            }
        }

        public bool Remove(string url)
        {
            // The position is read before removal because List.Remove drops only the first match;
            // with duplicate URLs, the first one and its GUID go. The bound check covers
            // non-shuffle mode, where the GUID list is shorter or empty.
            long lIndex = sessionHistory.IndexOf(url);
            if (sessionHistory.Remove(url))
            {
                if (lIndex > -1 && lIndex < shufferHistory.Count)
                    shufferHistory.Remove(shufferHistory[(int)lIndex]);
                return true;
            }
            return false;
        }

        public void Clear()
        {
            sessionHistory.Clear();
            // The GUID list is emptied only in Shuffer mode.
            if (PlaylistType.Shuffer == playlistType)
            {
                shufferHistory.Clear();
            }
        }

        public string GetItem(int index)
        {
            string sRes;
            // An index at or past the end returns string.Empty instead of throwing.
            if (sessionHistory.Count > index)
            {
                sRes = sessionHistory[index];
            }
            else
            {
                sRes = string.Empty;
            }

            return sRes;
        }

        public void SetItem(int index, string url)
        {
            // Indexes past the end are ignored; the GUID at that position is kept, so the new URL
            // takes over the old URL's shuffle slot.
            if (sessionHistory.Count > index)
            {
                sessionHistory[index] = url;
            }
        }

        public object GetIndex(string url)
        {
            object oRes;
            // A found index is boxed as long, while the not-found -1 is boxed as int, so callers
            // that unbox must allow for both types.
            long lIndex = sessionHistory.IndexOf(url);
            if (lIndex > -1)
            {
                oRes = lIndex;
            }
            else
            {
                oRes = -1;
            }

            return oRes;
        }


        /// <summary>
        /// Creates a media object from the given string through the player and returns its
        /// sourceURL.
        /// </summary>
        private object convertMediaToUrl(string a)
        {
            IWMPMedia objMedia;
            objMedia = (IWMPMedia)player.newMedia(a);
            return objMedia.sourceURL;
        }

        public int GetNextShufferIndex(string strCurUrl)
        {
            int iRes;
            // IndexOf gives -1 when the URL is not in the list.
            int iURLIndex = sessionHistory.IndexOf(strCurUrl);

            // When the URL's position has no GUID, Add appends the URL again at the end of the
            // list, plus a new GUID in Shuffer mode.
            if (iURLIndex >= shufferHistory.Count)
            {
                Add(strCurUrl);
            }

            // A next entry exists when there is a GUID past the current position. With 4 GUIDs,
            // position 2 gives 4-2=2 and uses the GUID at 3, while position 3 gives 1 and returns
            // -1. An unknown URL (-1) uses the GUID at 0 whenever any GUIDs exist.
            if (shufferHistory.Count - iURLIndex > 1)
            {
                IEnumerable<string> lstShuffer = shufferHistory.ToList();
                var lstValues = (from a in lstShuffer
                                 orderby a
                                 select a).ToList();

                // The result is the rank of the next entry's GUID in sorted order, not a position
                // in the URL list. For example, with GUIDs "c", "a", "b" and the current URL at 0,
                // the next GUID "a" sorts first, so 0 is returned.
                int iPlayIndex = lstValues.IndexOf(shufferHistory[iURLIndex + 1]);
                iRes = iPlayIndex;
            }
            else
            {
                iRes = -1;
            }
            return iRes;
        }

        public int GetPrevShufferIndex(string strCurUrl)
        {
            int iRes;
            int iURLIndex = sessionHistory.IndexOf(strCurUrl);

            if (iURLIndex >= shufferHistory.Count)
            {
                Add(strCurUrl);
            }

            // Only entries after the first have a predecessor; position 0 or an unknown URL
            // returns -1.
            if (iURLIndex > 0)
            {
                IEnumerable<string> lstShuffer = shufferHistory.ToList();
                var lstValues = (from a in lstShuffer
                                 orderby a
                                 select a).ToList();

                // Rank of the previous entry's GUID in sorted order. For example, with GUIDs "c",
                // "a", "b" and the current URL at 2, "a" ranks 0.
                int iPlayIndex = lstValues.IndexOf(shufferHistory[iURLIndex - 1]);
                iRes = iPlayIndex;
            }
            else
            {
                iRes = -1;
            }
            return iRes;
        }
    }
}
