using System;

namespace quameVik.Android
{
    /// <summary>
    /// A notification mirrored from the phone: the app that posted it (Sku, Name, IconPath,
    /// Size), its kind, and for a file notification how many of its items exist and were read.
    /// Notifications sort by ID.
    /// </summary>
    public class AirNotify : IComparable<AirNotify>
    {
        private AirNotifyType m_Type;

        public string ID { get; set; }
        public string Sku { get; set; }
        public string Name { get; set; }
        public string IconPath { get; set; }
        public string Size { get; set; }
        public bool NoDisturb { get; set; }
        public string Sound { get; set; }

        public AirNotifyType Type
        {
            get { return m_Type; }
            set { m_Type = value; }
        }

        public AirNotifyType NotifyType
        {
            get { return m_Type; }
            set { m_Type = value; }
        }

        /// <summary>Items of a file notification.</summary>
        public int TotalItems { get; set; }

        /// <summary>Items of a file notification that are on this computer.</summary>
        public int FileExists { get; set; }

        /// <summary>Items of a file notification that were opened.</summary>
        public int ReadCount { get; set; }

        public int CompareTo(AirNotify other)
        {
            if (other == null)
                return 1;
            return string.CompareOrdinal(ID, other.ID);
        }
    }
}
