/*
 * Gives a typed face over FrameCollectionBase. Add and Remove pass items to the base class, while
 * ToArray, the indexer and OnGetType return null or the type's default and do not read stored
 * items.
 */
using System;
using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    public class FrameCollection<FrameType> : FrameCollectionBase
    {
        public void Add(FrameType item)
        {
            base.Add(item);
        }

        public void Remove(FrameType item)
        {
            base.Remove(item);
        }

        public FrameType[] ToArray()
        {
            return null;
        }

        protected override Type OnGetType()
        {
            return null;
        }

        public FrameType this[int index]
        {
            get
            {
                return default(FrameType);
            }
        }
    }
}
