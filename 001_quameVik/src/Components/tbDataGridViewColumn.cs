/*
 * A DataGridViewColumn subclass with the same two constructors as the base. It stores a custom
 * tooltip string and passes a select-all setting through internal accessors.
 */
using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbDataGridViewColumn : DataGridViewColumn
    {
        private bool mFillRows = false;
        private bool mCustomTip = false;
        /// <summary>
        /// Starting from "" means tbTextTip reads as empty, never null, until it is set.
        /// </summary>
        private string mTextTip = "";
        public tbDataGridViewColumn()
        {
        }

        public tbDataGridViewColumn(DataGridViewCell cellTemplate) : base(cellTemplate)
        {
        }

        #region methodes
        protected void tbClone(tbDataGridViewColumn column)
        {
        }

        /// <summary>
        /// Reads go through GetShowSelectAll and writes through SetShowSelectAll, so this property
        /// returns whatever those internal methods return, not a stored field.
        /// </summary>
        public bool tbShowSelectAll
        {
            get { return GetShowSelectAll(); }
            set { SetShowSelectAll(value); }
        }

        internal bool GetShowSelectAll()
        {
            return true;
        }

        internal void SetShowSelectAll(bool value)
        {
        }

        /// <summary>
        /// 自定义工具提示文本
        /// </summary>
        public string tbTextTip
        {
            get { return mTextTip; }
            set { mTextTip = value; }
        }
        #endregion
    }
}
