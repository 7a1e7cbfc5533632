/*
 * Friend event kinds, implicitly numbered 0 to 3, starting with Add.
 */
namespace quameVik.Android
{
    public enum AirFriendEventType
    {
        Add,
        Remove,
        StatusChanged,
        Refresh
    }
}
