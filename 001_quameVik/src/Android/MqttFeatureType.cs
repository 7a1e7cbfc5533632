/*
 * Declaration order differs from numeric order here: Cast, AirPlay and USB take 1 to 3.
 */
namespace quameVik.Android
{
    public enum MqttFeatureType
    {
        None = 0,
        RemoteControl = 24,
        Camera = 25,
        VirtualDisplay = 26,
        OneWayListening = 40,

        #region 镜像相关
        Cast = 1,
        AirPlay = 2,
        USB = 3,
        #endregion
    }
}
