/*
 * File message kinds, numbered explicitly and without gaps from None at 0 to Avatar at 14.
 */
namespace quameVik.Android
{
    public enum AirFileMsg
    {
        None = 0,
        NotLink = 1,
        Upload3G = 2,
        InitBitDataFail = 3,
        SpaceNotEnough = 4,
        Transfer = 5,
        Text = 6,
        Tip = 7,
        Qiniu = 8,
        AWS = 9,
        Airdroid = 10,
        Cloud = 11,
        LinkLAN = 12,
        GetCloudResult = 13,
        Avatar = 14
    }
}
