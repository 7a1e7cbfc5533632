/*
 * Implements IAirStat with empty methods, so device-operation and cloud statistics passed to it
 * are dropped and nothing is sent or stored. Both methods are marked NoInlining, so each call
 * stays a real call frame.
 */
using quameVik.CoreModule;
using System.Runtime.CompilerServices;

namespace quameVik.Android
{
    public class AirStatFake : IAirStat
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendDeviceOpStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SendAirCloudStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, int intFromType)
        {
        }
    }
}
