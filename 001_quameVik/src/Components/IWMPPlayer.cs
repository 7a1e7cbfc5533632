/*
 * A media player contract with a URL, state properties, playlist management and playback events.
 * Custom members add play source, play mode, the current index and user playlists.
 */
using System;
using System.Collections.Generic;

namespace quameVik.Components
{
    public interface IWMPPlayer
    {
        string URL { get; set; }

        /// <summary>
        /// WMPOpenState has explicit numbers, so a raw integer state can be cast to it directly.
        /// </summary>
        WMPOpenState OpenState { get; }

        WMPPlayState PlayState { get; }

        WMPSettings Settings { get; }

        WMPMedia CurrentMedia { get; set; }

        WMPMediaCollection MediaCollection { get; }

        WMPPlaylistCollection PlaylistCollection { get; }

        WMPNetwork Network { get; }

        bool IsOnline { get; }

        string Status { get; }

        // Events
        event EventHandler<MediaBufferingChangedEventArgs> BufferingTimeChange;

        event EventHandler<MediaChangedEventArgs> CurrentMediaChange;

        event EventHandler<MediaPlaylistChangedEventArgs> CurrentPlaylistChange;

        event EventHandler<MediaPlayPositionChangedEventArgs> CurrentPositionChange;

        event EventHandler<MediaDownloadProgressChangedEventArgs> DownloadProgressChange;

        event EventHandler<MediaOpenStateChangedEventArgs> OpenStateChange;

        event EventHandler<MediaIndexEventArgs> PlayMediaUrlInit;

        event EventHandler<MediaPlayStateChangedEventArgs> PlayStateChange;

        event EventHandler<MediaUrlEventArgs> PlayStartBefore;

        event EventHandler<MediaUrlEventArgs> PlayStart;

        event EventHandler<MediaUrlEventArgs> PlayEnd;

        event EventHandler<MediaIndexEventArgs> LoadMediaInfoCompleted;

        event EventHandler<MediaIndexEventArgs> PlayMediaIndexChange;

        event EventHandler<MediaPlayTimeEventArgs> PlayMediaTime;

        event EventHandler CheckingCurrentPlaylist;

        // Playlists
        Playlist GetUserPlaylist(string name);

        Playlist AddUserPlaylist(string name);

        Playlist AddUserPlaylist(string name, PlaylistType type);

        void RemoveUserPlaylist(string name);

        void ClearUserPlaylist();

        /// <summary>
        /// Replaces one media URL, chosen by index, in the given playlist.
        /// </summary>
        void ResetMediaUrl(int mediaIndex, string mediaUrl, Playlist playlist);

        /// <summary>
        /// The list is passed by ref, so an implementation may replace the caller's list object.
        /// </summary>
        void ResetPlayList(ref List<string> urlList, Playlist playlist);

        /// <summary>
        /// This overload resets by item count instead of by a URL list.
        /// </summary>
        void ResetPlayList(int count, Playlist playlist);

        // Custom properties
        PlaySource PlaySource { get; set; }

        /// <summary>
        /// Undefined is -1, so a default UserPlayMode of 0 is OrderPlay, not Undefined.
        /// </summary>
        UserPlayMode PlayMode { get; set; }

        int CurrentMediaIndex { get; }

        Playlist CurrentUserPlaylist { get; set; }

        Playlist[] UserPlaylistCollection { get; }

        // Methods
        void PlayPrev();

        void PlayNext();

        /// <summary>
        /// The length is a double, like CurrentPosition in the controls contract.
        /// </summary>
        double PlayLength { get; }
    }
}
