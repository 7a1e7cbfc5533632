/*
 * Label item that adds a free-text KeyBackup string to LabelItem's LabelType.
 */
namespace quameVik.CoreFoundation
{
    public class BackupItem : LabelItem
    {
        public string KeyBackup { set; get; }
    }
}
