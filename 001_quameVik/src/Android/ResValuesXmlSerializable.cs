/*
 * A contract for writing a resource into values XML through a serializer.
 */
using System.Xml.Serialization;

namespace quameVik.Android {
    public interface ResValuesXmlSerializable {
        void serializeToResValuesXml(XmlSerializer serializer, ResResource res);
    }
}
