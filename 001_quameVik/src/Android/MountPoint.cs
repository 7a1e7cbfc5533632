/*
 * Defines an immutable mount-point record and a converter that turns XML records into one protobuf
 * package. ConvertJsonToProtobuf parses each string as XML and reads attributes from its root
 * element, through GetAttribute or GetHexAttribute. It fills one CollectItem per string, then
 * serializes them all in a single CollectPackage.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;

namespace quameVik.Android
{
	#region MountPoint
	/// <summary>
	/// Fields are set only by the constructor, so a Clone is an equal, independent copy.
	/// </summary>
	public class MountPoint : ICloneable
	{
		private string block;
		private string name;
		private string fileSystem;
		private bool readOnly;

		public MountPoint(string block, string name, string fs, bool readOnly)
		{
			this.block = block;
			this.name = name;
			this.fileSystem = fs;
			this.readOnly = readOnly;
		}

		public string Block
		{
			get
			{
				return this.block;
			}
		}

		public string Name
		{
			get
			{
				return this.name;
			}
		}

		public string FileSystem
		{
			get
			{
				return this.fileSystem;
			}
		}

		public bool IsReadOnly
		{
			get
			{
				return this.readOnly;
			}
		}

		/// <summary>
		/// For example, block "dev", name "system", fs "ext4" and readOnly true give "dev\system
		/// [ext4] ro ", while a writable mount ends in " rw".
		/// </summary>
		public override string ToString()
		{
			return string.Concat(new object[]
			{
				this.block,
				@"\",
				this.name,
				" [",
				this.fileSystem,
				"]",
				this.readOnly ? " ro " : " rw"
			});
		}

		public MountPoint Clone()
		{
			return new MountPoint(this.block, this.name, this.fileSystem, this.readOnly);
		}

		object ICloneable.Clone()
		{
			return this.Clone();
		}
	}
	#endregion

	public class AirActionCollectProtobuf
	{
		#region 压缩方法
		/// <summary>
		/// Despite the name, each string must be XML whose root element is "rooot". Any failure
		/// returns null for the whole batch: an unparsable string, a missing root or a missing "id"
		/// attribute. An empty list serializes a package with no mac, ip or list.
		/// </summary>
		public static byte[] ConvertJsonToProtobuf(List<string> lstJson, string strIP)
		{
			byte[] bytes;
			try
			{
				CollectPackage item = new CollectPackage();
				for (int i = 0; i < lstJson.Count; i++)
				{
					XmlDocument xmlDocument = new XmlDocument();
					xmlDocument.LoadXml(lstJson[i]);
					XmlNode xml = xmlDocument.SelectSingleNode("rooot");
					// mac and ip belong to the package, not the item, so each iteration overwrites
					// them and the last string's "id" wins.
					item.mac = xmlDocument.SelectSingleNode("rooot").Attributes["id"].Value;
					item.ip = strIP;
					CollectItem entry = new CollectItem();
					entry.fromtype = "8gwO3NiQZxxo3tSzxbX2VpLi3Ob0";
					// Only the exact loopback text switches the fromtype; "localhost" or other
					// addresses keep the default.
					if (strIP == "127.0.0.1")
					{
						entry.fromtype = "Pb3Gu6OPc+DRzqyJiuzBpAooI6kXo5go";
					}
					// These four fields pass through the hex conversion and then
					// QeTzwHaxfb4hbigc52JE.O0xqIjaRgWL; other fields are stored trimmed, or only
					// hex-converted.
					entry.deviceid = QeTzwHaxfb4hbigc52JE.O0xqIjaRgWL(AirActionCollectProtobuf.GetHexAttribute(xml, "di"));
					entry.dataType = AirActionCollectProtobuf.GetAttribute(xml, "dt");
					entry.sourceModel = AirActionCollectProtobuf.GetAttribute(xml, "sm");
					entry.time = AirActionCollectProtobuf.GetAttribute(xml, "t");
					entry.model = QeTzwHaxfb4hbigc52JE.O0xqIjaRgWL(AirActionCollectProtobuf.GetHexAttribute(xml, "m"));
					entry.modelIndex = QeTzwHaxfb4hbigc52JE.O0xqIjaRgWL(AirActionCollectProtobuf.GetHexAttribute(xml, "mi"));
					entry.businessId = AirActionCollectProtobuf.GetAttribute(xml, "b");
					entry.userId = AirActionCollectProtobuf.GetAttribute(xml, "u");
					entry.searchKey = AirActionCollectProtobuf.GetHexAttribute(xml, "s");
					entry.serialnumber = AirActionCollectProtobuf.GetHexAttribute(xml, "sn");
					entry.version = AirActionCollectProtobuf.GetAttribute(xml, "v");
					entry.succeed = AirActionCollectProtobuf.GetHexAttribute(xml, "succeed");
					entry.errormessage = AirActionCollectProtobuf.GetAttribute(xml, "errormessage");
					entry.pcDeviceId = QeTzwHaxfb4hbigc52JE.O0xqIjaRgWL(AirActionCollectProtobuf.GetHexAttribute(xml, "pdi"));
					entry.Value = AirActionCollectProtobuf.GetAttribute(xml, "value");
					// The list is created lazily, so it stays null when lstJson is empty.
					if (item.list == null)
					{
						item.list = new List<CollectItem>();
					}
					item.list.Add(entry);
				}
				using (MemoryStream memoryStream = new MemoryStream())
				{
					// Uses the ProtoMember tags declared on the nested classes.
					ProtoBuf.Serializer.Serialize<CollectPackage>(memoryStream, item);
					bytes = memoryStream.ToArray();
				}
			}
			catch (Exception)
			{
				bytes = null;
			}
			return bytes;
		}
		#endregion

		#region 辅助方法
		/// <summary>
		/// Returns the trimmed value, or null when the attribute is absent; an absent attribute
		/// leaves that protobuf field unset.
		/// </summary>
		static string GetAttribute(XmlNode xml, string name)
		{
			if (xml.Attributes[name] != null)
			{
				return xml.Attributes[name].Value.Trim();
			}
			return null;
		}

		/// <summary>
		/// Same null rule as GetAttribute, but the trimmed value is passed through
		/// AirGlobalUtils.ConvertString2Hex.
		/// </summary>
		static string GetHexAttribute(XmlNode xml, string name)
		{
			if (xml.Attributes[name] != null)
			{
				return AirGlobalUtils.ConvertString2Hex(xml.Attributes[name].Value.Trim());
			}
			return null;
		}
		#endregion

		#region 子类
		/// <summary>
		/// The ProtoMember numbers are the wire tags, so renumbering them changes the output for
		/// any reader of these bytes.
		/// </summary>
		[ProtoBuf.ProtoContract]
		private class CollectPackage
		{
			[ProtoBuf.ProtoMember(1, IsRequired = false)]
			private string _mac;
			[ProtoBuf.ProtoMember(2, IsRequired = false)]
			private string _ip;
			[ProtoBuf.ProtoMember(3, IsRequired = false)]
			private List<CollectItem> _list;

			public string mac { get { return this._mac; } set { this._mac = value; } }
			public string ip { get { return this._ip; } set { this._ip = value; } }
			public List<CollectItem> list { get { return this._list; } set { this._list = value; } }
		}

		/// <summary>
		/// Holds the sixteen attributes of one record; each is optional, and a null field is left
		/// out of the output.
		/// </summary>
		[ProtoBuf.ProtoContract]
		private class CollectItem
		{
			[ProtoBuf.ProtoMember(1, IsRequired = false)]
			private string _fromtype;
			[ProtoBuf.ProtoMember(2, IsRequired = false)]
			private string _deviceid;
			[ProtoBuf.ProtoMember(3, IsRequired = false)]
			private string _dataType;
			[ProtoBuf.ProtoMember(4, IsRequired = false)]
			private string _sourceModel;
			[ProtoBuf.ProtoMember(5, IsRequired = false)]
			private string _time;
			[ProtoBuf.ProtoMember(6, IsRequired = false)]
			private string _model;
			[ProtoBuf.ProtoMember(7, IsRequired = false)]
			private string _modelIndex;
			[ProtoBuf.ProtoMember(8, IsRequired = false)]
			private string _businessId;
			[ProtoBuf.ProtoMember(9, IsRequired = false)]
			private string _userId;
			[ProtoBuf.ProtoMember(10, IsRequired = false)]
			private string _searchKey;
			[ProtoBuf.ProtoMember(11, IsRequired = false)]
			private string _serialnumber;
			[ProtoBuf.ProtoMember(12, IsRequired = false)]
			private string _version;
			[ProtoBuf.ProtoMember(13, IsRequired = false)]
			private string _succeed;
			[ProtoBuf.ProtoMember(14, IsRequired = false)]
			private string _errormessage;
			[ProtoBuf.ProtoMember(15, IsRequired = false)]
			private string _pcDeviceId;
			[ProtoBuf.ProtoMember(16, IsRequired = false)]
			private string _value;

			public string fromtype { get { return this._fromtype; } set { this._fromtype = value; } }
			public string deviceid { get { return this._deviceid; } set { this._deviceid = value; } }
			public string dataType { get { return this._dataType; } set { this._dataType = value; } }
			public string sourceModel { get { return this._sourceModel; } set { this._sourceModel = value; } }
			public string time { get { return this._time; } set { this._time = value; } }
			public string model { get { return this._model; } set { this._model = value; } }
			public string modelIndex { get { return this._modelIndex; } set { this._modelIndex = value; } }
			public string businessId { get { return this._businessId; } set { this._businessId = value; } }
			public string userId { get { return this._userId; } set { this._userId = value; } }
			public string searchKey { get { return this._searchKey; } set { this._searchKey = value; } }
			public string serialnumber { get { return this._serialnumber; } set { this._serialnumber = value; } }
			public string version { get { return this._version; } set { this._version = value; } }
			public string succeed { get { return this._succeed; } set { this._succeed = value; } }
			public string errormessage { get { return this._errormessage; } set { this._errormessage = value; } }
			public string pcDeviceId { get { return this._pcDeviceId; } set { this._pcDeviceId = value; } }
			public string Value { get { return this._value; } set { this._value = value; } }
		}
		#endregion
	}
}
