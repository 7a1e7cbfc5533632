/*
 * File access levels 0 to 3; ReadWrite's 3 equals ReadOnly (1) combined with WriteOnly (2).
 */
namespace quameVik.Android
{
    public enum AirFilePermission
    {
        Forbid=0,
        ReadOnly=1,
        WriteOnly=2,
        ReadWrite=3,
    }
}
