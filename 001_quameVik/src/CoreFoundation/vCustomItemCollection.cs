/*
 * Typed list of items of one kind, kept in its own List<T> instead of the base class's list.
 * Clear, GetEnumerator, Remove by name and Count are overridden to act on this typed list. Lookups
 * scan it in insertion order and match names with ordinal, case-sensitive ==.
 */
using System.Collections;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public abstract partial class vCustomItemCollection<T>: vItemCollection where T:vItem
    {

        #region Fields
        /// <summary>
        /// Protected so derived collections can reach the stored items directly.
        /// </summary>
        protected List<T> mCollection;
        private vCard owner;
        #endregion

        /// <summary>
        /// Passes a null owner to the base, whose own list the overridden members here do not use.
        /// </summary>
        protected vCustomItemCollection()
            : base(null)
        {
            this.mCollection = new List<T>();
        }

        /// <summary>
        /// The owner is set on the item before it is stored; a null item throws at that assignment,
        /// so nothing is added.
        /// </summary>
        public void Add(T item)
        {
            
            item.vCard = owner;
            mCollection.Add(item);
        }

        public override void Clear()
        {
            this.mCollection.Clear();
        }

        public override IEnumerator GetEnumerator()
        {
            return this.mCollection.GetEnumerator();
        }

        /// <summary>
        /// Collects every exact-name match in stored order; no match gives an empty array, not
        /// null.
        /// </summary>
        public T[] Get(string name)
        {
            List<T> ts = new List<T>();
            foreach (T t in this.mCollection)
            {
                if (t.Name == name)
                {
                    ts.Add(t);
                }
            }
            T[] tArray = ts.ToArray();
           
            return tArray;
        }

        /// <summary>
        /// Returns the earliest-added match, or null.
        /// </summary>
        public T GetFirst(string name)
        {
            foreach (T t in this.mCollection)
            {
                if (t.Name == name)
                {
                    return t;
                }
            }
            return null;
        }

        /// <summary>
        /// Removes only the first occurrence; an item not in the list is ignored.
        /// </summary>
        public void Remove(T item)
        {
            this.mCollection.Remove(item);
        }

        /// <summary>
        /// Unlike Remove(T), this removes every item with that name.
        /// </summary>
        public override void Remove(string name)
        {
            this.mCollection.RemoveAll(t => t.Name == name);
        }

        public override void SetValue(string name, string parametes, string value)
        {
            this.SetValue(name, parametes, value, false);
        }

        public override void SetValue(string name, string parametes, string value, bool isCustom)
        {
        }

        /// <summary>
        /// Forwards with null parameters and isCustom false.
        /// </summary>
        public override void SetValue(string name, string value)
        {
            this.SetValue(name, null, value, false);
        }

        /// <summary>
        /// Counts the typed list, not the base list.
        /// </summary>
        public override int Count
        {
            get
            {
                return this.mCollection.Count;
            }
        }
    }
}
