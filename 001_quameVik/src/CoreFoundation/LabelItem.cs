/*
 * Base item that adds a LabelType; BackupItem extends it with a key string.
 */
namespace quameVik.CoreFoundation
{
    public class LabelItem : BaseItem
    {
        public LabelType LabelType { set; get; }
    }
}
