/*
 * Untyped list of vItem entries tied to one owning vCard, whose reference Add stamps onto each
 * item. Lookup and removal by name use ordinal, case-sensitive ==. Several members are virtual, so
 * vCustomItemCollection can redirect them to its own typed list.
 */
using System;
using System.Collections;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public class vItemCollection : IEnumerable
    {

        #region Fields
        /// <summary>
        /// Set only by the constructor and may be null, which is what vCustomItemCollection passes.
        /// </summary>
        private vCard owner;
        private List<vItem> collection;
        #endregion

        internal vItemCollection(vCard vcf)
        {
            this.owner = vcf;
            this.collection = new List<vItem>();
        }
        public vItem Add(String name, String parametes, String value, bool isCustom, Dictionary<string, string> dictExtend)
        {
            return null;
            
        }

        public void Add(vItem item)
        {
            // The item is appended first and only then given this collection's owner.
            collection.Add(item);
            item.vCard=owner;
        }
        public virtual void Clear()
        {
            this.collection.Clear();
        }


        public vItem[] Get(String name)
        {
            return null;
        }

        public virtual IEnumerator GetEnumerator()
        {
            return this.collection.GetEnumerator();
        }

        /// <summary>
        /// Returns the earliest-added item whose name matches exactly, or null when none does.
        /// </summary>
        public vItem GetFirst(String name)
        {
            if (collection!=null)
            {
                foreach (vItem item in this.collection)
                {
                    if (item.Name==name)
                    {
                        return item;
                    }
                }
            }
            return null;
           
        }
        /// <summary>
        /// Removes only the first occurrence; an item not in the list is ignored.
        /// </summary>
        public void Remove(vItem item )
        {
            collection.Remove(item);
        }

        /// <summary>
        /// Removes every item with that name; RemoveAll simply removes nothing when none match.
        /// </summary>
        public virtual void Remove(String name)
        {
            collection.RemoveAll(item => item.Name == name);
        }
        public virtual void SetValue(String name, String value)
        {
            // Forwards with null parameters and isCustom false to the four-argument overload.
            this.SetValue(name, null, value, false);
        }

        public virtual void SetValue(String name, String parametes, String value)
        {
            // Forwards with isCustom false.
            this.SetValue(name, parametes, value, false);
        }

        public virtual void SetValue(String name, String parametes, String value, bool isCustom)
        {
        }

        /// <summary>
        /// Virtual so the typed subclass can report the size of its own list instead.
        /// </summary>
        public virtual int Count
        {
            get 
            {
                return collection.Count;
            }
        }
    }
}
