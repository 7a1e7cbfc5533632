/*
 * LVM_SCROLL is 0x1000 + 20 = 0x1014; LVM_SETICONSPACING is 0x1000 + 53 = 0x1035.
 */
namespace quameVik.Components
{
    public enum TB_ListView
    {
        LVM_FIRST = 0x1000,
        LVM_SCROLL = LVM_FIRST + 20,
        LVM_SETICONSPACING = LVM_FIRST + 53
    }
}
