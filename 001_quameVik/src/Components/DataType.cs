namespace quameVik.Components
{
    /// <summary>
    /// Only Button has an explicit value (0); the rest count up from there in declaration order.
    /// </summary>
    public enum DataType
    {
        // 按键
        Button = 0
        // 多选框
          , CheckBox
        // 图像
          , Image
        // 专辑图
          , ImageAlbum
        // 歌词按钮图
          , ImageLyrics
        // 播放按钮图
          , ImagePlay
        // 文件存在图
          , ImageFileExist
        // 进度条
          , Progress
        // 文本框
          , TextBox
    }
}
