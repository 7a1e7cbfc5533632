namespace quameVik.Components
{
    /// <summary>
    /// 四个角的圆角半径。整数可直接赋值，表示四角相同。
    /// </summary>
    public struct dRadius
    {
        public short TopLeft;
        public short TopRight;
        public short BottomRight;
        public short BottomLeft;

        public dRadius(short topLeft, short topRight, short bottomRight, short bottomLeft)
        {
            this.TopLeft = topLeft;
            this.TopRight = topRight;
            this.BottomRight = bottomRight;
            this.BottomLeft = bottomLeft;
        }

        public bool IsEmpty
        {
            get { return TopLeft == 0 && TopRight == 0 && BottomRight == 0 && BottomLeft == 0; }
        }

        public static implicit operator dRadius(int radius)
        {
            short r = (short)radius;
            return new dRadius(r, r, r, r);
        }
    }
}
