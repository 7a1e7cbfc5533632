using System.Collections.Generic;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A contact group; Members maps a string key to each member SubItem.
    /// </summary>
    public class ContactGroup : BaseItem
    {
        /// <summary>
        /// We will ignore the group that is disabled for now.
        /// This bit is located at field 5 bit 0
        /// </summary>
        public bool Enabled { set; get; }
        /// <summary>
        /// This bit is located at field 5 bit 1
        /// </summary>
        public bool HasLoad { set; get; }

        /// <summary>
        /// Stored as its own value; nothing here keeps it equal to Members.Count.
        /// </summary>
        public int Count { set; get; }
        public string Name { set; get; }
        public string DisplayName { get { return Name; } }
        /// <summary>
        /// Set<GUID>
        /// </summary>
        public Dictionary<string, SubItem> Members { set; get; }
        /// <summary>
        /// The account name that info belong to
        /// </summary>
        public string AcctName { set; get; }
        /// <summary>
        /// 0 phone, 1 ucard, 10 ucard, 11 groupwise, 12 Exchange, 2 icloud
        /// </summary>
        public string AcctType { set; get; }
    }
}
