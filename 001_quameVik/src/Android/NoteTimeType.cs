/*
 * Note time periods numbered from one, so the default zero matches no member.
 */
namespace quameVik.Android
{
    /// <summary>
    /// 备忘录时间格式
    /// </summary>
    public enum NoteTimeType
    {
        Seven = 1,
        Fourteen = 2,
        Month = 3,
        Forever = 4
    }
}
