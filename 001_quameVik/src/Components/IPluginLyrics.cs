/*
 * A lyrics plugin contract: open, close and clear lyrics, refresh settings, and raise click,
 * setting and clear events.
 */
using System;

namespace quameVik.Components
{
    public interface IPluginLyrics : IPlugin
    {
        bool ShowLrc { get; }

        event EventHandler<ClickEventArgs> LrcClick;

        event EventHandler LrcSetting;

        event EventHandler LrcClear;

        void UpdateLrcSetting();

        void OpenLrc(ClickEventArgs e);

        void CloseLrc(ClickEventArgs e);

        void ClearLrc();
    }
}
