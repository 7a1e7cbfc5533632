/*
 * A playback control contract: get and set the position as a number or read it as a string, plus
 * play, stop, pause, scan and track stepping.
 */
namespace quameVik.Components
{
    public interface IWMPControls
    {
        double CurrentPosition { get; set; }

        string CurrentPositionString { get; }

        void Play();

        void Play(int index);

        void Stop();

        void Pause();

        void FastForward();

        void FastReverse();

        void Next();

        void Previous();

        void PlayItem(WMPMedia pIWMPMedia);
    }
}
