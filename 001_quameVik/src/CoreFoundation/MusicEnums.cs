namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Whether a song or folder still has to be added to, or deleted from, a playlist.
    /// </summary>
    public enum PlaylistState
    {
        notChange,
        Add,
        Delete
    }

    /// <summary>
    /// The two music categories; their names are the keys of FolderInfo.DicCategoryState.
    /// </summary>
    public enum MusicCategory
    {
        Music,
        Other
    }

    /// <summary>
    /// How a music folder is watched.
    /// </summary>
    public enum MonitorState
    {
        None,
        _Music,
        Other,
        Dependent_Music,
        Dependent_Other
    }

    /// <summary>
    /// State of a song record in the music library.
    /// </summary>
    public enum MusicState
    {
        None
    }

    /// <summary>
    /// Progress of one job of MediaMaster.
    /// </summary>
    public enum MediaTaskState
    {
        Waiting,
        Converting
    }

    /// <summary>
    /// Kind of a media file, as Mp3Info reads it.
    /// </summary>
    public enum Media_Kind
    {
        unknow,
        movie,
        music_video,
        music
    }

    /// <summary>
    /// Kind of media handed to a device; the same values as Media_Kind.
    /// </summary>
    public enum MediaKind
    {
        unknow = Media_Kind.unknow,
        movie = Media_Kind.movie,
        music_video = Media_Kind.music_video
    }

    /// <summary>
    /// State of a stored conversion job (MediaConvertInfo.Status).
    /// </summary>
    public enum MediaConvertStatus
    {
    }

    /// <summary>
    /// Step of a music library import that its event arguments report.
    /// </summary>
    public enum SyncState
    {
        Analye,
        Import,
        Complete
    }

    /// <summary>
    /// What a monitored folder holds.
    /// </summary>
    public enum FolderType
    {
        MusicFolderType,
        RingtonesFolderType,
        DownloadType
    }

    /// <summary>
    /// Steps of the library analysis (MusicAnalysisArgs.Index).
    /// </summary>
    public enum ImportStep
    {
        ReadInfo,
        Done
    }

    /// <summary>
    /// Result of one comparison pass between the songs on disk and those in the library.
    /// </summary>
    public enum CompareReturn
    {
        eDone,
        eDupPlaylist
    }
}
