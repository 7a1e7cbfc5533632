namespace quameVik.Android
{
    /// <summary>Clock, id and user values that go into requests (AirCloud, AirHelper.AppendGUIDToUrl).</summary>
    public interface ITimeStampHelper
    {
        long GetNowTimeStamp();
        string GetGUID();
        string GetUserID();
    }
}
