// Stand-in for JmDNS (javax.jmdns.ServiceInfo, the Java mDNS library converted with IKVM), which no
// registry serves. The program only keeps lists of this type and calls none of its members.
namespace javax.jmdns
{
    public class ServiceInfo
    {
    }
}
