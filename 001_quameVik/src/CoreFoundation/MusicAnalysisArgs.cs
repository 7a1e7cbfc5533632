using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// 参数
    /// </summary>
    public class MusicAnalysisArgs : EventArgs
    {
        /// <summary>
        /// Progress counters set by the sender. Nothing here keeps Current within 0..Total.
        /// </summary>
        private int _Current;
        private int _Total;
        /// <summary>
        /// A handler sets Cancel to ask the sender to stop analysing; it only works if the sender
        /// reads it after raising the event.
        /// </summary>
        private bool _Cancel;
        private MusicInfo _CurrentInfo;

        public int Current { get { return _Current; } set { _Current = value; } }
        public int Total { get { return _Total; } set { _Total = value; } }
        public bool Cancel { get { return _Cancel; } set { _Cancel = value; } }
        public MusicInfo CurrentInfo { get { return _CurrentInfo; } set { _CurrentInfo = value; } }

        /// <summary>
        /// The analysis step (an ImportStep value).
        /// </summary>
        public int Index { get; set; }
        /// <summary>
        /// How many songs a comparison pass handles at once.
        /// </summary>
        public int NumberofStep { get; set; }
        /// <summary>
        /// The songs found on disk, keyed by file path.
        /// </summary>
        public Dictionary<string, MusicInfo> MusicHash { get; set; }
        /// <summary>
        /// The songs still to be matched in the next pass.
        /// </summary>
        public Queue<MusicInfo> ListRestSearchMusic { get; set; }
        /// <summary>
        /// Whether songs are also matched by album and artist, not only by path.
        /// </summary>
        public bool FlagMatchAlbumArtist { get; set; }
        /// <summary>
        /// The kind of monitored folder the analysed songs come from.
        /// </summary>
        public MonitorState DependMusicState { get; set; }
    }
}
