using System.Text;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>The remote-support side of a screen-sharing session: hands this PC's clipboard text to the peer.</summary>
    public static class RsClient
    {
        public static bool SendClipboardData(RTCClient client, Control owner)
        {
            if (client == null || !Clipboard.ContainsText())
                return false;
            return MyRTC.SendData(client.PeerName, Encoding.UTF8.GetBytes(Clipboard.GetText()), false);
        }
    }
}
