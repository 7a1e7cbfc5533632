/*
 * Defines a protobuf-net contract that carries a MAC string, an IP string and a list of detail
 * records, each exposed through a lowercase wrapper property.
 */
using System.Collections.Generic;
using ProtoBuf;

namespace quameVik.CoreFoundation
{
    [ProtoContract]
    class ActionCollectProtobufClass
    {
        [ProtoMember(1, IsRequired = false)]
        string m_strMac;
        [ProtoMember(2, IsRequired = false)]
        string m_strIp;
        /// <summary>
        /// Each list element is serialized as a nested detail message under repeated field 3.
        /// </summary>
        [ProtoMember(3, IsRequired = false)]
        List<ActionCollectProtobufDetailClass> m_lstDetail;

        public string mac { get { return m_strMac; } set { m_strMac = value; } }

        public string ip { get { return m_strIp; } set { m_strIp = value; } }

        public List<ActionCollectProtobufDetailClass> list { get { return m_lstDetail; } set { m_lstDetail = value; } }
    }
}
