// Declaration of an interface of the system media player's COM library, with the members the
// program calls. Not a COM import: objects of the program that implement it can stand in for the
// player; on systems without the player nothing implements it.
namespace WMPLib
{
    public interface IWMPSettings2 : IWMPSettings
    {
        bool enableErrorDialogs { get; set; }
        bool getMode(string bstrMode);
        void setMode(string bstrMode, bool varfMode);
    }
}
