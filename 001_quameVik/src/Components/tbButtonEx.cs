namespace quameVik.Components
{
    /// <summary>
    /// 带样式的按钮：圆角、正常底色，按样式（如 Info）取配色。
    /// </summary>
    public class tbButtonEx : tbButton
    {
        /// <summary>按钮样式</summary>
        public enum ButtonStyles
        {
            Normal,
            Info
        }

        private bool mRounded;

        /// <summary>正常状态的底色</summary>
        public System.Drawing.Color NormalBackColor
        {
            get { return this.ColorNormal; }
            set { this.ColorNormal = value; Invalidate(); }
        }

        /// <summary>是否画成圆角（半径 4）</summary>
        public bool Rounded
        {
            get { return mRounded; }
            set
            {
                mRounded = value;
                this.Radius = value ? 4 : 0;
                Invalidate();
            }
        }

        public new ButtonStyles ButtonStyle { get; set; }
        public bool AnimateEnabled { get; set; }
        public bool IsResultButton { get; set; }
    }
}
