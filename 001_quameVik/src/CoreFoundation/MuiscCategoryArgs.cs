using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public class MuiscCategoryArgs : EventArgs
    {
        private Dictionary<string, CategoryInfo> _DicCategory;


        /// <summary>
        /// Keys are category names. The dictionary is shared by reference with the sender, not
        /// copied.
        /// </summary>
        public Dictionary<string, CategoryInfo> DicCategory { get { return _DicCategory; } set { _DicCategory = value; } }
    }
}
