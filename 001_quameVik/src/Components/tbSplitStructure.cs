using System.Collections.Generic;
using System.Drawing;

namespace quameVik.Components
{
    /// <summary>
    /// 图片切割参数：九宫格的边宽、切好的边图，以及按钮区域和分割线的位置。
    /// A value type, so a field of this type is usable without being created first.
    /// </summary>
    public struct tbSplitStructure
    {
        /// <summary>左、上、右、下四边的切割宽度</summary>
        public int Left;
        public int Top;
        public int Width;
        public int Height;

        /// <summary>九宫格绘制：外边距、角宽、角高</summary>
        public int generalPadding;
        public int LittleLengthLow;
        public int LittleLengthRight;

        /// <summary>切好的上、左、右、下边和中心图</summary>
        public Image imgU;
        public Image imgL;
        public Image imgR;
        public Image imgB;
        public Image imgCenter;

        /// <summary>背景裁剪：左宽、右宽、上高、下高</summary>
        public int WidthLeft;
        public int WidthRight;
        public int HeightTop;
        public int HeightBottom;

        /// <summary>分段图片（评分条）</summary>
        public string imgPath;
        public int numLevel;
        public int splits;
        public List<Image> imgGroup;

        /// <summary>分割线：起点、终点和纵坐标</summary>
        public int SplitDotBegin;
        public int SplitDotEnd;
        public float SplitDotY;
        public bool SplitVertical;

        /// <summary>作为自绘按钮时的区域、样式和鼠标状态</summary>
        public Rectangle ButtonRect;
        public tbBorderStyle BorderStyle;
        public MouseStates MouseState;

        public tbSplitStructure(tbBorderStyle borderStyle) : this()
        {
            this.BorderStyle = borderStyle;
        }

        /// <summary>
        /// 分割线：从 begin 到 end，位于 dotY；vertical 为 true 时为竖线。
        /// </summary>
        public tbSplitStructure(int begin, int end, float dotY, bool vertical) : this()
        {
            this.SplitDotBegin = begin;
            this.SplitDotEnd = end;
            this.SplitDotY = dotY;
            this.SplitVertical = vertical;
        }
    }
}
