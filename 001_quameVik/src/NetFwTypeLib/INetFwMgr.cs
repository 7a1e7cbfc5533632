// Declaration of the Windows firewall manager's interface; no member is called. Not a COM import:
// where no object of the program implements it, NetFwMgr's manager stays null.
namespace NetFwTypeLib
{
    public interface INetFwMgr
    {
    }
}
