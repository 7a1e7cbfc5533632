namespace quameVik.Android
{
    /// <summary>Statistics sink of device and cloud operations (AirStat; AirStatFake for tests).</summary>
    public interface IAirStat
    {
        void SendDeviceOpStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote);
        void SendAirCloudStat(string strType, bool blnResult, AirErrorCode stepCode, AirUser user, AirDevice dev, string strErrDesc, bool blnIsRemote, int intFromType);
    }
}
