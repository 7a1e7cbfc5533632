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

        /// <summary>
        /// Whether the import of the categories has finished.
        /// </summary>
        public bool FinishImport { get; set; }

        /// <summary>
        /// Adds or replaces a category under its name.
        /// </summary>
        public void AddCategory(string name, CategoryInfo category)
        {
            if (_DicCategory == null) _DicCategory = new Dictionary<string, CategoryInfo>();
            _DicCategory[name] = category;
        }
    }
}
