namespace quameVik.Components
{
    public enum ListViewItemType
    {
        /// <summary>
        /// File is 0 and is the default.
        /// </summary>
        File, // 文件
        Folder, // 文件夹
        PhotoGallery, // 相册
        Unknown //未知
    }
}
