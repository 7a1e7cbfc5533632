// Stand-in for JmDNS (javax.jmdns.JmDNS, the Java mDNS library converted with IKVM), which no
// registry serves. The program only keeps lists of this type and calls none of its members, so the
// stand-in has none; a member that gets a caller would hand its work on to Makaretu.Dns.Multicast.
namespace javax.jmdns
{
    public class JmDNS
    {
    }
}
