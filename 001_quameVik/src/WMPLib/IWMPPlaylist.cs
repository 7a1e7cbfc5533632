// Declaration of an interface of the system media player's COM library, with the members the
// program calls. Not a COM import: objects of the program that implement it can stand in for the
// player; on systems without the player nothing implements it.
namespace WMPLib
{
    public interface IWMPPlaylist
    {
        int count { get; }
        string name { get; set; }
        int attributeCount { get; }
        string get_attributeName(int lIndex);
        IWMPMedia get_Item(int lIndex);
        string getItemInfo(string bstrName);
        void setItemInfo(string bstrName, string bstrValue);
        bool get_isIdentical(IWMPPlaylist pIWMPPlaylist);
        void clear();
        void insertItem(int lIndex, IWMPMedia pIWMPMedia);
        void appendItem(IWMPMedia pIWMPMedia);
        void removeItem(IWMPMedia pIWMPMedia);
        void moveItem(int lIndexOld, int lIndexNew);
    }
}
