using System;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Equality and hashing use only the name, case-sensitively, so two groups with the same name
    /// are equal whatever emoticons they hold.
    /// </summary>
    public class WeixinEmoticonGroup
    {
        private string name;

        private WeixinEmoticonCollection qqFaceCollection;

        public WeixinEmoticonGroup(string name)
        {
            this.name = name;
            this.qqFaceCollection = new WeixinEmoticonCollection();
        }

        public WeixinEmoticonGroup(string name, int count)
        {
            this.name = name;
            this.qqFaceCollection = new WeixinEmoticonCollection(count);
        }

        public override bool Equals(object obj)
        {
            WeixinEmoticonGroup other = obj as WeixinEmoticonGroup;
            return other != null && string.Equals(this.name, other.name);
        }

        public override int GetHashCode()
        {
            // A null name hashes to 0, which agrees with Equals treating two null names as equal.
            return this.name == null ? 0 : this.name.GetHashCode();
        }

        public override string ToString()
        {
            return this.name;
        }

        public string Name
        {
            get
            {
                return this.name;
            }
            set
            {
                // Renaming changes Equals and GetHashCode, so a group should not be renamed while
                // it sits in a hashed collection.
                this.name = value;
            }
        }

        public WeixinEmoticonCollection QQFaceCollection
        {
            get
            {
                return this.qqFaceCollection;
            }
            private set
            {
                this.qqFaceCollection = value;
            }
        }

        public int QQFaceCount
        {
            get
            {
                return this.QQFaceCollection.Count;
            }
        }
    }
}
