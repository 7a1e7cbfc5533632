/*
 * A player plugin contract that combines the player and controls contracts. It adds the current
 * track, the current track list, and a request to show all music at a path, announced through an
 * event.
 */
using System.Collections.Generic;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public interface IPluginPlayer : IPlugin , IWMPPlayer,IWMPControls
    {
        MusicInfo CurrentMp3Info { get; set; }

        List<MusicInfo> CurrentMp3InfoList { set; get; }

        delegate void GotoAllMusicHandler(object sender, string strPath);
        event GotoAllMusicHandler GotoAllMusicEvevt;

        void GoToAllMusicByPath(string strPath);

        string GetListeningUrlFromGoogle(string musicID);
    }
}
