using System;
using System.Collections.Generic;
using System.Linq;

namespace quameVik.CoreFoundation
{
    public class WeixinEmoticonGroupCollection : List<WeixinEmoticonGroup>
    {
        private int lastIndex;

        internal WeixinEmoticonGroupCollection()
        {
        }

        internal WeixinEmoticonGroupCollection(int capacity) : base(capacity)
        {
        }

        /// <summary>
        /// Null items and names already present, ignoring case, are skipped. Count - 1 is returned
        /// even then, so the index points at the last item, not the skipped one.
        /// </summary>
        public new int Add(WeixinEmoticonGroup item)
        {
            if (item != null && !this.Contains(item.Name))
            {
                base.Add(item);
            }
            return this.Count - 1;
        }

        public WeixinEmoticonGroup Add(string key)
        {
            if (this.IsNotFound(this.IndexOfKey(key)))
            {
                base.Add(new WeixinEmoticonGroup(key));
            }
            if (this.lastIndex == -1 || this.IndexOfKey(key) != this.lastIndex)
            {
                this.lastIndex = this.IndexOfKey(key);
            }
            // IndexOfKey finds the first exact match, so an existing group with this name is
            // returned and no new one is added.
            return this[this.IndexOfKey(key)];
        }

        public new void AddRange(IEnumerable<WeixinEmoticonGroup> collection)
        {
            // The source is copied so it is enumerated once. Inserting from last to first at index
            // 0 keeps its order at the front, e.g. [a,b] into [x] gives [a,b,x].
            List<WeixinEmoticonGroup> items = new List<WeixinEmoticonGroup>(collection);
            for (int i = items.Count - 1; i >= 0; i--)
            {
                base.Insert(0, items[i]);
            }
        }

        /// <summary>
        /// This check ignores case, but IndexOfKey and the indexer match exactly, so Contains can
        /// be true while IndexOfKey returns -1.
        /// </summary>
        public virtual bool Contains(string key)
        {
            return base.Exists((WeixinEmoticonGroup item) => string.Compare(item.Name, key, StringComparison.InvariantCultureIgnoreCase) == 0);
        }

        public virtual bool ContainsShortCutKey(string key)
        {
            // Only the key is trimmed, not stored names. A null key throws.
            return base.Exists((WeixinEmoticonGroup item) => item.Name == key.Trim());
        }

        public virtual int IndexOfKey(string key)
        {
            return base.FindIndex((WeixinEmoticonGroup item) => item.Name == key);
        }

        public virtual bool Insert(int index, string key)
        {
            if (this.Count != 0 && this.ContainsShortCutKey(key))
            {
                return false;
            }
            if (index >= 0 && index <= this.Count)
            {
                base.Insert(index, new WeixinEmoticonGroup(key, 0));
            }
            else
            {
                base.Add(new WeixinEmoticonGroup(key, 0));
            }
            return true;
        }

        private bool IsNotFound(int index)
        {
            return index < 0;
        }

        /// <summary>
        /// An unknown key is a no-op.
        /// </summary>
        public virtual void RemoveByKey(string key)
        {
            int index = this.IndexOfKey(key);
            if (this.IsNotFound(index))
            {
                return;
            }
            base.RemoveAt(index);
        }

        /// <summary>
        /// An unknown key gives null rather than throwing.
        /// </summary>
        public virtual WeixinEmoticonGroup this[string key]
        {
            get
            {
                int index = this.IndexOfKey(key);
                if (this.IsNotFound(index))
                {
                    return null;
                }
                return base[index];
            }
        }
    }
}
