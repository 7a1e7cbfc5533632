namespace quameVik.Components
{
    /// <summary>
    /// 搜索框：带边框和提示文字的单行文本框。
    /// </summary>
    public class tbSearch : tbTextBase
    {
    }
}
