namespace quameVik.Components
{
    /// <summary>
    /// 播放动画图（GIF）的图片框。
    /// </summary>
    public class tbAnimatePictureBox : tbPictureBox
    {
    }
}
