/*
 * Holds the emoticons of one group as a List and stamps that group onto every emoticon added or
 * inserted through its own Add, AddRange, Insert and InsertRange overloads. The path-based
 * overloads wrap each path in a new emoticon whose OrgFile is that path, then pass it through the
 * same stamping methods. Lookups by ID (Contains, IndexOfKey, RemoveByKey and the string indexer)
 * are linear scans that compare ID with the == operator. These overloads hide rather than override
 * the List<T> members, so calls made through a List<WeixinEmoticon> or interface reference skip
 * the group assignment.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Represents a collection of emoticons.
    /// </summary>
    public class WeixinEmoticonCollection : List<WeixinEmoticon>
    {
        /// <summary>
        /// This is the group given to each emoticon added through this collection; changing it
        /// later does not update emoticons already held.
        /// </summary>
        private WeixinEmoticonGroup m_group;
        private int m_oldGroupID;

        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="group">表情组</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal WeixinEmoticonCollection(WeixinEmoticonGroup group)
        {
            this.m_group = group;
        }

        /// <summary>
        ///  构造函数
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal WeixinEmoticonCollection(WeixinEmoticonGroup group, int capacity)
            : base(capacity)
        {
            this.m_group = group;
        }

        /// <summary>
        /// 增加表情
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int Add(WeixinEmoticon item)
        {
            // Overwrites any earlier group on the item, so an emoticon added to a second
            // collection takes that collection's group. The return value is the new item's index;
            // for example, 3 when the list held 3 items.
            item.Group = this.Group;
            base.Add(item);
            return this.Count - 1;
        }

        /// <summary>
        /// 增加图片（形成一个表情）
        /// </summary>
        /// <param name="imagePath">图片</param>
        /// <returns>表情</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual WeixinEmoticon Add(string imagePath)
        {
            WeixinEmoticon emoticon = new WeixinEmoticon(this.Group);
            emoticon.OrgFile = imagePath;
            // Resolves to the WeixinEmoticon overload above, so the group is set once more and the
            // item is appended.
            this.Add(emoticon);
            return emoticon;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void AddRange(IEnumerable<WeixinEmoticon> collection)
        {
            // The sequence is enumerated twice, once here and once by base.AddRange, so it must
            // yield the same objects both times. A query that builds new emoticons on each pass
            // would add objects whose group was not set here.
            foreach (var item in collection)
            {
                item.Group = this.Group;
            }
            base.AddRange(collection);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void AddRange(IEnumerable<string> imagePathCollection)
        {
            foreach (var item in imagePathCollection)
            {
                this.Add(item);
            }

        }
        /// <summary>
        /// 判断是否包含根据表情ID
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual bool Contains(string key)
        {
            // This overload of List.Contains matches by ID string rather than by Equals.
            return (this.IndexOfKey(key) > -1);
        }


        /// <summary>
        /// 根据表情ID获得组内的索引
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual int IndexOfKey(string key)
        {
            // Returns the position of the first item whose ID equals key; IndexOf then finds that
            // item again through Equals, which holds because an item always equals itself. A null
            // key matches the first item with a null ID, and no match gives -1.
            foreach (WeixinEmoticon item in this)
            {
                if (item.ID == key)
                {
                    return IndexOf(item);
                }
            }
            return -1;

        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Insert(int index, WeixinEmoticon item)
        {
            item.Group = this.Group;
            base.Insert(index, item);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual WeixinEmoticon Insert(int index, string imagePath)
        {
            // Built with this collection's group and then passed to the Insert overload above,
            // which sets the group again at the given index.
            WeixinEmoticon emoticon = new WeixinEmoticon(this.Group);
            emoticon.OrgFile = imagePath;
            this.Insert(index, emoticon);
            return emoticon;

        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void InsertRange(int index, IEnumerable<WeixinEmoticon> collection)
        {
            foreach (var item in collection)
            {
                // As in AddRange, the sequence is enumerated here and again by base.InsertRange,
                // so it must give the same objects both times.
                item.Group = this.Group;
            }
            base.InsertRange(index, collection);

        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void InsertRange(int index, IEnumerable<string> imagePathCollection)
        {
            // pos advances after each insert so the paths keep their order; for example, inserting
            // three paths at index 2 places them at 2, 3 and 4.
            int pos = index;
            foreach (var item in imagePathCollection)
            {
                this.Insert(pos++, item);
            }

        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void RemoveByKey(string key)
        {
            // Unlike IndexOfKey, this method rejects a null key.
            if (key == null)
            {
                throw new ArgumentNullException("key");
            }

            foreach (WeixinEmoticon item in this)
            {
                if (item.ID == key)
                {
                    Remove(item);
                    // Stopping after the first Remove is needed because changing the list inside
                    // foreach makes the next MoveNext throw InvalidOperationException. Only the
                    // first matching item is removed, and a missing key changes nothing.
                    break;
                }
            }
        }

        public WeixinEmoticonGroup Group
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_group;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                m_group = value;
            }
        }
        /// <summary>
        /// 根据表情ID获得表情
        /// </summary>
        public virtual WeixinEmoticon this[string key]
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // A null key throws here, before the scan.
                if (key == null)
                {
                    throw new ArgumentNullException("key");
                }
                foreach (WeixinEmoticon item in this)
                {
                    if (item.ID == key)
                    {
                        return item;
                    }
                }
                // Reached when no ID matches, so callers unsure of the key can test Contains
                // first.
                throw new ArgumentOutOfRangeException("key");

            }
        }
    }
}
