/*
 * Implements IAirStat with two public methods for reporting statistics and an internal static
 * SendStatInThread. SendStatInThread takes the same parameter list as SendAirCloudStat, with
 * strAPIType in place of strType. The device-operation method takes the same arguments except the
 * trailing intFromType.
 */
using System;
using System.Windows.Forms;
using System.Security.Permissions;

namespace quameVik.Android
{
    //AirDroid统计处理单元
    public class AirStat : IAirStat
    {
        //发送设备操作统计
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public void SendDeviceOpStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote)
        {
        }


        //发送空云统计
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public void SendAirCloudStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, int intFromType)
        {
        }

        /// <summary>
        /// Public and parameterless, so code can create an instance with new AirStat() wherever an
        /// IAirStat is needed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] public AirStat()
        {
        }

        //在新线程中上报统计
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)] internal static void SendStatInThread(String strAPIType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, int intFromType)
        {

        }
    }
}
