// Stand-in for 32feet.NET (InTheHand.Net.Bluetooth.LmpVersion), which no registry serves.
namespace InTheHand.Net.Bluetooth
{
    /// <summary>The version of a radio's link manager protocol.</summary>
    public enum LmpVersion
    {
        v4_0 = 6
    }
}
