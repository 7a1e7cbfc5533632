using System.Xml.Serialization;

namespace quameVik.Android
{
    /// <summary>One line of the phone's content summary: a category and how many items it holds.</summary>
    [XmlType("item")]
    public class ContentCountInfo
    {
        [XmlAttribute]
        public string sCategory;
        [XmlAttribute]
        public int iCount;
        /// <summary>The size of the category's items, in bytes.</summary>
        [XmlAttribute]
        public long iSize;
        /// <summary>For installed applications: how many are system apps; -1 when not given.</summary>
        [XmlAttribute]
        public int iSystemApp = -1;
    }
}
