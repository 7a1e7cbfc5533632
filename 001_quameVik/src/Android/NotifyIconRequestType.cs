/*
 * Two notify icon request kinds, with fixed values zero and one.
 */
namespace quameVik.Android
{
    public enum NotifyIconRequestType
    {
        APK = 0,
        Chat = 1
    }
}
