namespace quameVik.Components
{
    /// <summary>
    /// 路径输入框：空时显示水印文字。
    /// </summary>
    public class tbTextBoxPath : tbTextBase
    {
        /// <summary>输入框为空时显示的提示（水印）</summary>
        public string WaterMark
        {
            get { return this.TextTip; }
            set { this.TextTip = value; }
        }

        /// <summary>边框圆角半径</summary>
        public int Radius { get; set; }
    }
}
