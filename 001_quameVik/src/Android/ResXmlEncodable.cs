/*
 * A contract that gives a value's text as an XML attribute or element.
 */
using System.Xml.Serialization;

namespace quameVik.Android {
    public interface ResXmlEncodable {
        string encodeAsResXmlAttr();
        string encodeAsResXmlValue();
    }
}
