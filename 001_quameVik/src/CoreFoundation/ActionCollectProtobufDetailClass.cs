/*
 * Defines a protobuf-net contract for one detail record that ActionCollectProtobufClass carries in
 * its list. The record holds fifteen private string fields tagged 1 through 15, and each lowercase
 * property reads and writes exactly one of them.
 */
using ProtoBuf;

namespace quameVik.CoreFoundation
{
    [ProtoContract]
    class ActionCollectProtobufDetailClass
    {
        /// <summary>
        /// On the wire a field is identified only by its tag number, so changing or reusing a
        /// number stops data written earlier from being read back into the intended field, while
        /// adding a new tag is harmless.
        /// </summary>
        [ProtoMember(1, IsRequired = false)]
        string m_strFromType;
        [ProtoMember(2, IsRequired = false)]
        string m_strDeviceId;
        [ProtoMember(3, IsRequired = false)]
        string m_strDataType;
        [ProtoMember(4, IsRequired = false)]
        string m_strSourceModel;
        [ProtoMember(5, IsRequired = false)]
        string m_strTime;
        [ProtoMember(6, IsRequired = false)]
        string m_strModel;
        [ProtoMember(7, IsRequired = false)]
        string m_strModelIndex;
        [ProtoMember(8, IsRequired = false)]
        string m_strBusinessId;
        [ProtoMember(9, IsRequired = false)]
        string m_strUserId;
        [ProtoMember(10, IsRequired = false)]
        string m_strSearchKey;
        [ProtoMember(11, IsRequired = false)]
        string m_strPhoneNumber;
        [ProtoMember(12, IsRequired = false)]
        string m_strSerialNumber;
        [ProtoMember(13, IsRequired = false)]
        string m_strVersion;
        /// <summary>
        /// Held as a string like every other member, so how success is spelled out is left to
        /// whoever fills the record.
        /// </summary>
        [ProtoMember(14, IsRequired = false)]
        string m_strSucceed;
        [ProtoMember(15, IsRequired = false)]
        string m_strErrorMessage;

        /// <summary>
        /// The attributes sit on the fields and not on these properties, so renaming a property
        /// leaves the serialized format unchanged.
        /// </summary>
        public string fromtype { get { return m_strFromType; } set { m_strFromType = value; } }

        public string deviceid { get { return m_strDeviceId; } set { m_strDeviceId = value; } }

        public string dataType { get { return m_strDataType; } set { m_strDataType = value; } }

        public string sourceModel { get { return m_strSourceModel; } set { m_strSourceModel = value; } }
        
        public string time { get { return m_strTime; } set { m_strTime = value; } }

        public string model { get { return m_strModel; } set { m_strModel = value; } }

        public string modelIndex { get { return m_strModelIndex; } set { m_strModelIndex = value; } }

        public string businessId { get { return m_strBusinessId; } set { m_strBusinessId = value; } }

        public string userId { get { return m_strUserId; } set { m_strUserId = value; } }

        public string searchKey { get { return m_strSearchKey; } set { m_strSearchKey = value; } }

        public string phonenumber { get { return m_strPhoneNumber; } set { m_strPhoneNumber = value; } }

        public string serialnumber { get { return m_strSerialNumber; } set { m_strSerialNumber = value; } }

        public string version { get { return m_strVersion; } set { m_strVersion = value; } }

        public string succeed { get { return m_strSucceed; } set { m_strSucceed = value; } }

        public string errormessage { get { return m_strErrorMessage; } set { m_strErrorMessage = value; } }
    }
}
