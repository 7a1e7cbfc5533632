using System;
using System.Collections;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Base of the typed frame lists; an item that is not of the type the subclass names is
    /// refused.
    /// </summary>
    public abstract class FrameCollectionBase : IEnumerable
    {
        protected readonly ArrayList mItems = new ArrayList();

        public int Count
        {
            get { return this.mItems.Count; }
        }

        protected void Add(object item)
        {
            Type type = this.OnGetType();
            if (item == null || (type != null && !type.IsInstanceOfType(item)))
            {
                throw new ArgumentException("item");
            }
            this.mItems.Add(item);
        }

        protected void Remove(object item)
        {
            this.mItems.Remove(item);
        }

        public IEnumerator GetEnumerator()
        {
            return this.mItems.GetEnumerator();
        }

        protected abstract Type OnGetType();
    }
}
