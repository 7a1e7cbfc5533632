/*
 * Holds three progress images (a background, a value and a waiting image) as plain get/set
 * properties and carries them over when the column is cloned. Setting one only stores it and does
 * not repaint the grid.
 */
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbDataGridViewProgressColumnBase : tbDataGridViewImageColumn
    {
        private Image mProgressBackgroundImage;

        private Image mProgressValueImage;

        private Image mProgressWaitingImage;

        public Image tbProgressBackgroundImage
        {
            get
            {
                return mProgressBackgroundImage;
            }
            set
            {
                mProgressBackgroundImage = value;
            }
        }

        public Image tbProgressValueImage
        {
            get
            {
                return mProgressValueImage;
            }
            set
            {
                mProgressValueImage = value;
            }
        }

        public Image tbProgressWaitingImage
        {
            get
            {
                return mProgressWaitingImage;
            }
            set
            {
                mProgressWaitingImage = value;
            }
        }

        public override object Clone()
        {
            // The base clone makes the copy, and the three image references are then assigned to
            // it. The original and the clone therefore share the same Image objects, not copies of
            // them.
            tbDataGridViewProgressColumnBase tbDataGridViewProgressColumnBase = (tbDataGridViewProgressColumnBase)base.Clone();
            tbDataGridViewProgressColumnBase.mProgressBackgroundImage = mProgressBackgroundImage;
            tbDataGridViewProgressColumnBase.mProgressValueImage = mProgressValueImage;
            tbDataGridViewProgressColumnBase.mProgressWaitingImage = mProgressWaitingImage;
            return tbDataGridViewProgressColumnBase;
        }
    }
}
