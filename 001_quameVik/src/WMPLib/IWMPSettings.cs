// Declaration of an interface of the system media player's COM library, with the members the
// program calls. Not a COM import: objects of the program that implement it can stand in for the
// player; on systems without the player nothing implements it.
namespace WMPLib
{
    public interface IWMPSettings
    {
        bool get_isAvailable(string bstrItem);
        bool autoStart { get; set; }
        string baseURL { get; set; }
        string defaultFrame { get; set; }
        bool invokeURLs { get; set; }
        bool mute { get; set; }
        int playCount { get; set; }
        double rate { get; set; }
        int balance { get; set; }
        int volume { get; set; }
    }
}
